' Builds the accounting voucher (póliza) lines for the current payables movement. The lines go
' into the grid data set that Carga_FormatoGrid2 prepares, then Calcula_total2 runs once at the
' end. Crear_PolizaContab chooses a branch from strNatu, the cmbRet index and option characters in
' modVecCxp. Each line is posted by setting the shared fields strCta, strNom, decDeb and decHab
' and then calling Registra_EnGrid2. Buscar_Iva opens the accounting database that matches the
' document's year and runs Leer_Iva and Leer_Ieps on it, which set decIvaX and decIepsX for the
' caller to use.
Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Namespace TelveNix
Partial Public Class frmCxp_Movimientos
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

#End Region

    ''' <summary>
    ''' Always clears and reloads the grid data set before adding lines, so each run starts over.
    ''' The posting fields are shared with Registra_EnGrid2, so each line must set every one of them
    ''' before the call.
    ''' </summary>
    Private Sub Crear_PolizaContab()
        ' mGto is 1 only when the movement's warehouse matches strAlmGto. The retention branches
        ' use it to debit the expense account (mCtaGto) instead of the warehouse account.
        If txtAlm.Text = strAlmGto Then
            mGto = 1
        Else
            mGto = 0
        End If
        Carga_FormatoGrid2()
        ' Points modCtaIeps at the creditable IEPS account before any Buscar_Iva call, because
        ' Leer_Ieps filters on modCtaIeps.
        strCtaIva = modCtaIva : strNomIva = modNomCtaIva : modCtaIeps = modCtaCntIepsAcr : modNomIeps = modNomCtaCntIepsAcr
        bolNuevoCdx = True : modConcContab = ""
        ' The concept is capped at 150 characters. The Uuid text added in cmbRet case 0 comes
        ' after this cut, so the concept can end up longer than 150.
        strCon = txtDes.Text.Trim : If Len(strCon) > 150 Then strCon = Mid(strCon, 1, 150)
        strRef = "" : decDif = 0
        decSubR = 0 : decIvaR = 0 : decIepsR = 0 : decTotR = 0
        Select Case strNatu
            ' Both lines carry the same txtImp amount, debit to the provider account and credit to
            ' the bank account, so this part of the entry always balances.
            Case "0"
                strCta = strCtaPrv : strNom = strNomPrv
                decDeb = CDec(txtImp.Text) : decHab = 0 : Registra_EnGrid2()
                strCta = strCtaContab : strNom = lblNombreBanco.Text.Trim & ", CTA " & lblCuentaBanco.Text.Trim
                decDeb = 0 : decHab = CDec(txtImp.Text) : Registra_EnGrid2()

                ' The VAT transfer only runs when character 8 of modVecCxp is "1". Character 13
                ' then chooses between spreading the payment over several documents and using a
                ' single document.
                If Mid(modVecCxp, 8, 1) = "1" Then
                    If Mid(modVecCxp, 13, 1) = "1" Then
                        ' Closed with Insertar before any spread, frmCxp_ConsultarPagosMult hands
                        ' back no documents: no VAT is moved, as with option 13 alone.
                        If modDavDoc Is Nothing Then Exit Select
                        decTotIvaX = 0 : decTotDoc = 0
                        grdDoc.DataSource = modDavDoc
                        ' The loop reads rows through grdDoc.CurrentRowIndex, not intI. It starts
                        ' at row 0 here and moves forward at the bottom of each pass.
                        If modDavDoc.Count > 0 Then grdDoc.CurrentRowIndex = 0
                        decSubPol = 0 : decIvaPol = 0 : decIepsPol = 0
                        For intI = 0 To modDavDoc.Count - 1
                            Try
                                strClave = modDavDoc.Item(grdDoc.CurrentRowIndex)("aCve")
                            Catch ex As Exception
                            End Try
                            Try
                                strDoc = modDavDoc.Item(grdDoc.CurrentRowIndex)("aDoc")
                            Catch ex As Exception
                            End Try

                            Try
                                decDeb = modDavDoc.Item(grdDoc.CurrentRowIndex)("aPago")
                            Catch ex As Exception
                                decDeb = 0
                            End Try
                            ' Only documents with a positive aPago are looked up. decIvaX and
                            ' decIepsX are reset for each one, so after the loop they hold the
                            ' values of the last paid document, while decIvaPol and decIepsPol
                            ' hold the running sums.
                            If decDeb > 0 Then
                                strDoc = "SELECT * FROM vwDoc WHERE aDoc = " & PreparaStr(strDoc) & _
                                    " AND aPrv = " & PreparaStr(txtPrv.Text)
                                Leer_Doc()
                                decIvaX = 0 : decIepsX = 0
                                Buscar_Iva()                '   LEE EL FACTOR IVA DE LA BASE DE DATOS CORRESPONDIENTE
                                If decImpX > 0 Then
                                    Try
                                        ' VAT rate on the pre-tax amount, for example decImpX 1160
                                        ' with decIvaX 160 gives 160 / 1000 = 0.16. A failed
                                        ' division gives 0, and the result is rounded to two
                                        ' decimals.
                                        decPivaX = decIvaX / (decImpX - decIvaX)
                                    Catch ex As Exception
                                        decPivaX = 0
                                    End Try
                                    decPivaX = Math.Round(decPivaX, 2)
                                    Try
                                        ' IEPS rate on the amount net of both taxes, for example
                                        ' decImpX 1240, decIvaX 160 and decIepsX 80 give 80 / 1000
                                        ' = 0.08.
                                        decPiepsX = decIepsX / (decImpX - decIvaX - decIepsX)
                                    Catch ex As Exception
                                        decPiepsX = 0
                                    End Try
                                    decPiepsX = Math.Round(decPiepsX, 2)
                                Else
                                    decPivaX = 0 : decPiepsX = 0
                                End If
                                mPorcIva = decPivaX : mPorcIeps = decPiepsX
                                decIvaPol = decIvaPol + decIvaX : decIepsPol = decIepsPol + decIepsX
                            End If
                            ' Moves the grid to the next row so the next pass reads the next
                            ' document.
                            grdDoc.CurrentRowIndex = intI + 1
                        Next
                        Try
                            ' decHab still holds the payment amount set for the bank credit, and
                            ' decImpX is the value from the last lookup. For example, 580 / 1160 =
                            ' 0.5. If the division throws, the factor is 1 and the whole tax
                            ' amount is moved.
                            decPorcPag = decHab / decImpX
                        Catch ex As Exception
                            decPorcPag = 1
                        End Try
                        decPag = decHab
                        ' Moves the paid share of VAT from modCtaIva2 (debit) to modCtaIva
                        ' (credit). With decIvaX 160 and a factor of 0.5, both lines carry 80.
                        If decIvaX <> 0 Then
                            strCta = modCtaIva2 : strNom = modNomCtaIva2
                            decDeb = decIvaX * decPorcPag : decHab = 0 : Registra_EnGrid2()
                            strCta = modCtaIva : strNom = modNomCtaIva
                            decDeb = 0 : decHab = decIvaX * decPorcPag : Registra_EnGrid2()
                        End If
                        ' The IEPS share moves the same way, from the transferred account (debit)
                        ' to the creditable account (credit).
                        If decIepsX <> 0 Then
                            strCta = modCtaCntIepsTra : strNom = modNomCtaCntIepsTra
                            decDeb = decIepsX * decPorcPag : decHab = 0 : Registra_EnGrid2()
                            strCta = modCtaCntIepsAcr : strNom = modNomCtaCntIepsAcr
                            decDeb = 0 : decHab = decIepsX * decPorcPag : Registra_EnGrid2()
                        End If
                        ' Splits the payment into subtotal and taxes. For 580 with 80 VAT and no
                        ' IEPS, decSubR is 500. decTotR adds the parts back, so it equals decPag.
                        decIvaR = Math.Round(decIvaX * decPorcPag, 2) : decIepsR = Math.Round(decIepsX * decPorcPag, 2)
                        decSubR = decPag - decIvaR - decIepsR
                        decTotR = decSubR + decIvaR + decIepsR
                    Else
                        ' Single-document path. Only VAT is posted here, even though Buscar_Iva
                        ' also reads IEPS.
                        decIvaX = 0 : decIepsX = 0
                        Buscar_Iva()                '   LEE EL FACTOR IVA DE LA BASE DE DATOS CORRESPONDIENTE
                        decTotDoc = decImpX
                        If decTotDoc > 0 Then
                            Try
                                decPivaX = decIvaX / (decTotDoc - decIvaX)
                            Catch ex As Exception
                                decPivaX = 0
                            End Try
                        Else
                            decPivaX = 0
                        End If
                        mPorcIva = decPivaX
                        ' When the document total differs from decImp, VAT is taken back out of
                        ' decImp at the document's rate. For example, decImp 580 at 0.16 gives 580
                        ' - 580 / 1.16 = 80.
                        If decTotDoc <> decImp Then
                            If decIvaX > 0 Then
                                Try
                                    decIvaX = decImp - (decImp / (1 + decPivaX))
                                Catch ex As Exception
                                    decIvaX = 0
                                End Try
                            End If
                        End If
                        If decIvaX > 0 Then
                            strCta = modCtaIva2 : strNom = modNomCtaIva2
                            decDeb = decIvaX : decHab = 0 : Registra_EnGrid2()
                            strCta = modCtaIva : strNom = modNomCtaIva
                            decDeb = 0 : decHab = decIvaX : Registra_EnGrid2()
                        End If

                    End If
                End If
                decDif = 0
            Case "1"
                Select Case cmbRet.SelectedIndex
                    Case 0
                        ' When character 21 of modVecCxp is "1", the provider's rate comes from
                        ' decPivaPrvX and is shown in txtIva with four decimals.
                        If Mid(modVecCxp, 21, 1) = "1" Then
                            Try
                                decPivaPrv = decPivaPrvX
                                txtIva.Text = Format(decPivaPrv, "#0.0000").ToString
                            Catch ex As Exception
                                decPivaPrv = 0
                            End Try
                        End If
                        ' decPivaPrv is a percentage. For example, txtImp 1160 at 16 gives decCgo
                        ' 1000, decIva 160, and a provider credit of 1160.
                        If decPivaPrv <> 0 Then
                            decCgo = CDec(txtImp.Text) / (1 + (decPivaPrv / 100))
                        Else
                            decCgo = CDec(txtImp.Text)
                        End If
                        mdecSub = decCgo

                        decDeb = decCgo : decHab = 0

                        ' When bolPro is set, each row of mDavCdx becomes its own debit line with
                        ' its own account, name and amount, and a missing field gives "" or 0.
                        ' Otherwise a single debit of decCgo goes to the expense or warehouse
                        ' account. In both cases decHab stays 0 from the line above.
                        Select Case bolPro
                            Case True
                                For intI = 0 To mDavCdx.Count - 1
                                    Try
                                        strCta = mDavCdx.Item(intI)("aCta").Trim
                                    Catch ex As Exception
                                        strCta = ""
                                    End Try
                                    Try
                                        strNom = mDavCdx.Item(intI)("aNom").Trim
                                    Catch ex As Exception
                                        strNom = ""
                                    End Try
                                    Try
                                        decDeb = mDavCdx.Item(intI)("aImp")
                                    Catch ex As Exception
                                        decDeb = 0
                                    End Try
                                    Registra_EnGrid2()          '   AGREGA LAS PARTIDA AL GRID
                                Next
                            Case Else
                                If mGto = 1 Then
                                    strCta = mCtaGto : strNom = mNomCtaGto

                                Else
                                    strCta = strCtaAlm : strNom = strNomCtaAlm
                                End If
                                Registra_EnGrid2()

                        End Select
                        'CREDITOS
                        strCta = modCtaIva : strNom = modNomCtaIva
                        decIva = decCgo * (decPivaPrv / 100)
                        decDeb = decIva : decHab = 0
                        mdecIva = decIva
                        ' The VAT debit is only added when it is positive, so an input with zero
                        ' rate has no VAT line.
                        If decDeb > 0 Then Registra_EnGrid2()
                        'HABER
                        strCta = strCtaPrv : strNom = strNomPrv
                        decDeb = 0 : decHab = decCgo + decIva
                        Try
                            mUuid = txtUuid.Text.Trim
                        Catch ex As Exception
                            mUuid = ""
                        End Try
                        ' The Uuid is added to the concept only for this provider credit line.
                        strCon = strCon & "   Uuid:" & mUuid
                        Registra_EnGrid2()
                        decDif = 0
                    Case 1, 2
                        ' mdecPivaR and mdecPisrR are used as fractions, while decPivaPrv is a
                        ' percentage. With txtImp 1000, rate 16, mdecPivaR 0.5 and mdecPisrR 0.1,
                        ' the divisor is 1 + 0.08 - 0.1 = 0.98, so decCgo is 1020.41.
                        If decPivaPrv > 0 Then
                            Try
                                decCgo = CDec(txtImp.Text) / (1 + ((decPivaPrv / 100) * (1 - mdecPivaR)) - mdecPisrR)
                            Catch ex As Exception
                                decCgo = 0
                            End Try
                        Else
                            decCgo = CDec(txtImp.Text)
                        End If
                        decIva = decCgo * ((decPivaPrv) / 100)
                        decIsrRet = decCgo * mdecPisrR
                        ' The VAT retention is taken from the VAT before it is rounded. With the
                        ' figures above: decIva 163.27, decIsrRet 102.04, decIvaRet 81.63.
                        decIvaRet = mdecPivaR * decIva
                        decIva = Math.Round(decIva, 2)
                        decIsrRet = Math.Round(decIsrRet, 2)
                        decIvaRet = Math.Round(decIvaRet, 2)
                        ' decCgo is rebuilt from the rounded taxes so the debits equal the
                        ' credits. In the example, 1000 - 163.27 + 81.63 + 102.04 = 1020.40, so
                        ' debits 1020.40 + 163.27 and credits 102.04 + 81.63 + 1000 both total
                        ' 1183.67.
                        decCgo = CDec(txtImp.Text) - decIva + decIvaRet + decIsrRet
                        'DEBE GASTO O ALMACEN----------------------------------
                        If mGto = 1 Then
                            strCta = mCtaGto : strNom = mNomCtaGto
                        Else
                            strCta = strCtaAlm : strNom = strNomCtaAlm
                        End If
                        decDeb = decCgo : decHab = 0 : Registra_EnGrid2()
                        'DEBE IVA-----------------------------------------
                        strCta = modCtaCnt5 : strNom = modNomCtaCnt5
                        decDeb = decIva : decHab = 0 : Registra_EnGrid2()
                        'HABER RETENIDO ISR----------------------------------
                        If txtAlm.Text = strAlmGto Then
                            ' For the expense warehouse, character 27 of modVecCxp set to "1"
                            ' switches the ISR retention from mCtaIsrRet to modCtaCnt4. Other
                            ' warehouses always use modCtaCnt4.
                            If Mid(modVecCxp, 27, 1) <> "1" Then
                                strCta = mCtaIsrRet : strNom = mNomCtaIsrRet
                            Else
                                strCta = modCtaCnt4 : strNom = modNomCtaCnt4
                            End If
                        Else
                            strCta = modCtaCnt4 : strNom = modNomCtaCnt4
                        End If
                        decDeb = 0 : decHab = decIsrRet : Registra_EnGrid2()
                        'HABER RETENIDO IVA----------------------------------
                        If txtAlm.Text = strAlmGto Then
                            ' Same choice as for ISR, between mCtaIvaRet and modCtaCnt3, for the
                            ' VAT retention.
                            If Mid(modVecCxp, 27, 1) <> "1" Then
                                strCta = mCtaIvaRet : strNom = mNomCtaIvaRet
                            Else
                                strCta = modCtaCnt3 : strNom = modNomCtaCnt3
                            End If
                        Else
                            strCta = modCtaCnt3 : strNom = modNomCtaCnt3
                        End If
                        decDeb = 0 : decHab = decIvaRet : Registra_EnGrid2()
                        'HABER PROVEEDORES-----------------------------
                        strCta = strCtaPrv : strNom = strNomPrv
                        decDeb = 0 : decHab = txtImp.Text : Registra_EnGrid2()
                        decDif = 0
                    Case 3
                        ' mdecPorFle is a percentage taken off the divisor. For example, txtImp
                        ' 1120, rate 16 and mdecPorFle 4 give a divisor of 1.12, decCgo 1000,
                        ' decIva 160 and decIvaRet 40. Debits of 1160 then match credits of 40 +
                        ' 1120.
                        If decPivaPrv > 0 Then
                            Try
                                decCgo = CDec(txtImp.Text) / (1 + (decPivaPrv / 100) - (mdecPorFle / 100))
                            Catch ex As Exception
                                decCgo = 0
                            End Try
                        Else
                            decCgo = CDec(txtImp.Text)
                        End If
                        decCgo = Math.Round(decCgo, 2)
                        decIva = decCgo * (decPivaPrv / 100)
                        decIvaRet = decCgo * (mdecPorFle / 100)
                        decIva = Math.Round(decIva, 2)
                        decIvaRet = Math.Round(decIvaRet, 2)

                        'DEBE GASTO O ALMACEN----------------------------------
                        If mGto = 1 Then
                            strCta = mCtaGto : strNom = mNomCtaGto
                        Else
                            strCta = strCtaAlm : strNom = strNomCtaAlm
                        End If
                        decDeb = decCgo : decHab = 0 : Registra_EnGrid2()
                        'DEBE IVA-----------------------------------------
                        strCta = modCtaCnt5 : strNom = modNomCtaCnt5
                        decDeb = decIva : decHab = 0 : Registra_EnGrid2()
                        'HABER RETENIDO IVA----------------------------------
                        If txtAlm.Text = strAlmGto Then
                            strCta = mCtaFle : strNom = mNomCtaFle
                        Else
                            strCta = modCtaCnt3 : strNom = modNomCtaCnt3
                        End If
                        decDeb = 0 : decHab = decIvaRet : Registra_EnGrid2()
                        'HABER PROVEEDORES-----------------------------
                        strCta = strCtaPrv : strNom = strNomPrv
                        decDeb = 0 : decHab = txtImp.Text : Registra_EnGrid2()
                        decDif = 0
                    Case 4
                        ' When chkTot is checked, txtImp is treated as the final total and divided
                        ' back to a base. For example, 1120 at 16 and 4 gives decCgo 1000.
                        Select Case chkTot.Checked
                            Case True
                                decFactor = 1 + (decPivaPrv / 100) - (mdecPorOut / 100)
                                decCgo = CDec(txtImp.Text)
                                decCgo = decCgo / decFactor
                                decCgo = Math.Round(decCgo, 2)
                                decIva = decCgo * (decPivaPrv / 100)
                                decIvaRet = decCgo * (mdecPorOut / 100)
                                decIva = Math.Round(decIva, 2)
                                decIvaRet = Math.Round(decIvaRet, 2)

                                'DEBE GASTO O ALMACEN----------------------------------
                                If mGto = 1 Then
                                    strCta = mCtaGto : strNom = mNomCtaGto
                                Else
                                    strCta = strCtaAlm : strNom = strNomCtaAlm
                                End If
                                decDeb = decCgo : decHab = 0 : Registra_EnGrid2()
                                'DEBE IVA-----------------------------------------
                                strCta = modCtaCnt5 : strNom = modNomCtaCnt5
                                decDeb = decIva : decHab = 0 : Registra_EnGrid2()
                                'HABER RETENIDO EN OUT----------------------------------
                                strCta = mCtaIvaRetOut : strNom = mNomCtaIvaRetOut
                                decDeb = 0 : decHab = decIvaRet : Registra_EnGrid2()
                                'HABER PROVEEDORES-----------------------------
                                strCta = strCtaPrv : strNom = strNomPrv
                                ' The provider credit is built from the rounded parts, so the
                                ' entry balances in both chkTot paths.
                                decDeb = 0 : decHab = decCgo + decIva - decIvaRet : Registra_EnGrid2()
                                decDif = 0
                            Case False       '   AUTOMATICO

                                ' When chkTot is unchecked, txtImp is the base itself. For
                                ' example, 1000 gives VAT 160, retention 40 and a provider credit
                                ' of 1120.
                                decCgo = CDec(txtImp.Text)
                                decCgo = Math.Round(decCgo, 2)
                                decIva = decCgo * (decPivaPrv / 100)
                                decIvaRet = decCgo * (mdecPorOut / 100)
                                decIva = Math.Round(decIva, 2)
                                decIvaRet = Math.Round(decIvaRet, 2)

                                'DEBE GASTO O ALMACEN----------------------------------
                                If mGto = 1 Then
                                    strCta = mCtaGto : strNom = mNomCtaGto
                                Else
                                    strCta = strCtaAlm : strNom = strNomCtaAlm
                                End If
                                decDeb = decCgo : decHab = 0 : Registra_EnGrid2()
                                'DEBE IVA-----------------------------------------
                                strCta = modCtaCnt5 : strNom = modNomCtaCnt5
                                decDeb = decIva : decHab = 0 : Registra_EnGrid2()
                                'HABER RETENIDO EN OUT----------------------------------
                                strCta = mCtaIvaRetOut : strNom = mNomCtaIvaRetOut
                                decDeb = 0 : decHab = decIvaRet : Registra_EnGrid2()
                                'HABER PROVEEDORES-----------------------------
                                strCta = strCtaPrv : strNom = strNomPrv
                                decDeb = 0 : decHab = decCgo + decIva - decIvaRet : Registra_EnGrid2()
                                decDif = 0
                        End Select

                End Select
        End Select
        ' Runs once after all lines are added, whichever branch ran, including the early Exit
        ' Select.
        Calcula_total2()
    End Sub
    Private Sub Buscar_Iva()
        ' The document year picks the database: the current year, one year back or two years back.
        ' Any other year, or a disabled connection, reads nothing, so decIvaX and decIepsX keep
        ' the values the caller set.
        Dim decAno As Double = Val(strAnoDoc)
        If decAno = Val(modAno) Then
            If CDbl(modStaCnx) = 1 Then
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                ' Leer_Iva and Leer_Ieps use cnnBDCnt as it is, so they have to run between this
                ' Open and Close.
                Leer_Iva()
                Leer_Ieps()
                cnnBDCnt.Close() : cnnBDCnt.Dispose()
            End If
        ElseIf decAno = CDbl(Val(modAno) - 1) Then
            If bolCnxBDCntAnt1 = True Then
                cnnBDCnt.ConnectionString = strcnnBDCnt1
                cnnBDCnt.Open()
                Leer_Iva()
                Leer_Ieps()
                cnnBDCnt.Close() : cnnBDCnt.Dispose()
            End If
        ElseIf decAno = CDbl(Val(modAno) - 2) Then
            If bolCnxBDCntAnt2 = True Then
                cnnBDCnt.ConnectionString = strcnnBDCnt2
                cnnBDCnt.Open()
                Leer_Iva()
                Leer_Ieps()
                cnnBDCnt.Close() : cnnBDCnt.Dispose()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears dasCdx2 and refills its tabCdx2 table from vwPolCdx. davCdx2 is then set to that
    ''' table's DefaultView. Errors are shown in a message box, and the connection is closed either
    ''' way.
    ''' </summary>
    Private Sub Carga_FormatoGrid2()
        Try
            dasCdx2.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve='0000000000'"
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCnt)
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            ' Unbound while the lines are added: Mono's DataGrid, bound to an empty list, locks
            ' its current row for good on the first row added. Calcula_total2 binds it again.
            grdCdx2.DataSource = Nothing
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose() : cnnBDCnt.Close() : cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the voucher strPolX's line for account modCtaIva on the open cnnBDCnt. Only the
    ''' first matching row is read.
    ''' </summary>
    Private Sub Leer_Iva()
        decIvaX = 0
        Try
            strPrm = "SELECT * FROM CntCdx WHERE CntCdx_Clave = " & PreparaStr(strPolX) & " AND CntCdx_Cta = " & PreparaStr(modCtaIva)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows Then               '   encontró datos
                If darCnt.Read Then              '   lee el renglon actual
                    Try
                        ' Reads column ordinal 6 of the SELECT * result, so this depends on
                        ' CntCdx's column order. A null or non-decimal value gives 0.
                        decIvaX = darCnt.GetDecimal(6)
                    Catch ex As Exception
                        decIvaX = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose() : dapCnt.Dispose() : darCnt.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup as Leer_Iva, but for account modCtaIeps, which Crear_PolizaContab sets to the
    ''' creditable IEPS account.
    ''' </summary>
    Private Sub Leer_Ieps()
        decIepsX = 0
        Try
            strPrm = "SELECT * FROM CntCdx WHERE CntCdx_Clave = " & PreparaStr(strPolX) & " AND CntCdx_Cta = " & PreparaStr(modCtaIeps)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows Then               '   encontró datos
                If darCnt.Read Then              '   lee el renglon actual
                    Try
                        decIepsX = darCnt.GetDecimal(6)
                    Catch ex As Exception
                        decIepsX = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose() : dapCnt.Dispose() : darCnt.Close()
        End Try
    End Sub

End Class
End Namespace
