Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared 'Usado para el Mensaje en Tiempo de Ejecucion
Imports CrystalDecisions.ReportSource
Namespace TelveNix
Partial Public Class frmCxp_Movimientos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the accounting parameter row whose key is strClaveCnt and copies its address fields
    ''' and column 2 into the mod* fields. bolExisteRegistro ends True only when column 2 was read.
    ''' Each column is read in its own Try, so a null or non-text value becomes "" instead of
    ''' stopping the other reads.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            'Se requiere validar si existen los parametros contables
            bolExisteRegistro = False
            ' The connection string is set before every Open because the Finally block disposes
            ' cnnBDCnt at the end of each call. Leer_Banco and Leer_TipPol reuse the same
            ' connection object in the same way.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader

            'Si existe el registro
            If darCnt.HasRows Then
                If darCnt.Read() Then
                    Try
                        ' GetString throws on DBNull or on a non-string column. The Catch turns
                        ' that case into an empty string.
                        modDom = CStr(darCnt.GetString(6).Trim())
                    Catch ex As Exception
                        modDom = "" 'Campo
                    End Try

                    Try
                        modCol = CStr(darCnt.GetString(7).Trim())
                    Catch ex As Exception
                        modCol = "" 'Campo
                    End Try

                    Try
                        modCiu = CStr(darCnt.GetString(8).Trim())
                    Catch ex As Exception
                        modCiu = "" 'Campo
                    End Try

                    Try
                        modRfc = CStr(darCnt.GetString(9).Trim())
                    Catch ex As Exception
                        modRfc = "" 'Campo
                    End Try

                    Try
                        ' bolExisteRegistro is set only after this read succeeds. A failure here
                        ' shows the error and leaves the flag False, even when columns 6 to 9 were
                        ' loaded.
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The reader is closed before the connection it depends on.
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills ctrlMenu slots 1 to 3 with the menu items that Autoriza_Opciones switches on and off.
    ''' Slot 0 is not used, so the slot numbers match intJ there.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltPrv
        ctrlMenu(2) = mnuAltTip
        ctrlMenu(3) = mnuAltIva
    End Sub
    ''' <summary>
    ''' Maps each menu slot to a character position in the modOpciones permission string: slot 1
    ''' uses position 3, slot 2 uses 4, and slot 3 uses 30. Autoriza_opcion reads the shared fields
    ''' intJ and intAut rather than parameters, so both must be set before each call. Slots above 3
    ''' match no Case and are left untouched.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 3
                    Autoriza_opcion()
                Case 2
                    intAut = 4
                    Autoriza_opcion()
                Case 3
                    intAut = 30
                    Autoriza_opcion()
            End Select
        Next
    End Sub
    Private Sub Autoriza_opcion()

        'Habilita la opción en el menú
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Loads the vwStk rows for the group modClaveGpo into the table "tblCdx3". That table is kept
    ''' in datCdx3, and its default view is kept in davCdx3 for the rest of the form.
    ''' </summary>
    Private Sub Exhibe_Cdx3()
        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()

            strCdx3 = "SELECT * FROM vwStk WHERE aGpo = " & PreparaStr(modClaveGpo)
            dapCdx3.SelectCommand = New SqlClient.SqlCommand(strCdx3, cnnBDOpeCdx3)

            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")


            If Not dasCdx3 Is Nothing Then
                davCdx3 = New DataView
                ' The default view is used, so davCdx3 shows every row of the table with no filter
                ' or sort.
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills cmbNum with the two-digit strings "00" to "60", which is 61 items. The padding is 2
    ''' minus the digit count. For 7 this gives StrDup(1,"0") &amp; "7" = "07", and for 12 it gives
    ''' "" &amp; "12". The test is at the end of the loop, so 60 is included. Existing items are not
    ''' cleared, so each call appends another set.
    ''' </summary>
    Private Sub Cargar_cmbNum()
        intI = 0
        Do
            cmbNum.Items.Add(StrDup(2 - Len(intI.ToString), "0") & intI.ToString)
            intI = intI + 1
        Loop Until intI > 60
    End Sub
    ''' <summary>
    ''' Looks up the bank whose number is in txtBan. It shows the name, branch and account in labels
    ''' and sets strMon (column 6, default "0"), the accounting account strCtaContab (column 4) and
    ''' the bank code mBanOri (column 12). It also loads the logo named in column 9. bolExisteBan
    ''' becomes True once a row is read. Exhibe_Saldo depends on the strCtaContab left here.
    ''' </summary>
    Private Sub Leer_Banco()
        Try
            bolExisteBan = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strBan = "SELECT * FROM ChpBan WHERE ChpBan_Num = " & PreparaStr(txtBan.Text)
            cmdBan = New SqlCommand(strBan, cnnBDCnt)
            dapBan.SelectCommand = New SqlCommand(strBan, cnnBDCnt)
            darBan = cmdBan.ExecuteReader

            'Si existe el registro
            If darBan.HasRows Then
                If darBan.Read() Then
                    'Nombre
                    Try
                        lblNombreBanco.Text = CStr(darBan.GetString(1).Trim())
                    Catch ex As Exception
                        lblNombreBanco.Text = "" 'Campo
                    End Try

                    'Sucursal
                    Try
                        lblSucursalBanco.Text = CStr(darBan.GetString(2).Trim())
                    Catch ex As Exception
                        lblSucursalBanco.Text = "" 'Campo
                    End Try

                    'Cuenta
                    Try
                        lblCuentaBanco.Text = CStr(darBan.GetString(3).Trim())
                    Catch ex As Exception
                        lblCuentaBanco.Text = "" 'Campo
                    End Try

                    ' mCtaBanOri copies the label text, so it is "" when column 3 could not be
                    ' read.
                    mCtaBanOri = lblCuentaBanco.Text

                    Try
                        strMon = CStr(darBan.GetString(6).Trim())
                    Catch ex As Exception
                        strMon = "0" 'Campo
                    End Try

                    'Cuenta Contable
                    Try
                        ' If column 4 fails, strCtaContab becomes "" but lblCtaContab keeps the
                        ' text from any earlier bank.
                        strCtaContab = CStr(darBan.GetString(4).Trim())
                        lblCtaContab.Text = strCtaContab
                    Catch ex As Exception
                        strCtaContab = "" 'Campo
                    End Try

                    Try
                        ' strBan is reused: it first held the query text and now holds the logo
                        ' file name. This is harmless here because the command was already built
                        ' from the earlier value.
                        strBan = CStr(darBan.GetString(9).Trim())
                        'Carga el LOGO
                        imgLogo = Image.FromFile((strPf & modPathDirZalvirio & modPathDirLog & "\" & strBan).Replace("\", IO.Path.DirectorySeparatorChar))
                        PicLogoBanco.Image = imgLogo
                    Catch ex As Exception
                        imgLogo = Nothing 'Campo
                    End Try

                    Try
                        mBanOri = CStr(darBan.GetString(12).Trim())
                    Catch ex As Exception
                        mBanOri = "" 'Campo
                    End Try

                    ' These copies keep the bank code and accounting account under the names
                    ' strBcoSatOri and strCtaBcoSatOri.
                    strBcoSatOri = mBanOri
                    strCtaBcoSatOri = strCtaContab

                    bolExisteBan = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBan.Dispose()
            dapBan.Dispose()
            If darBan IsNot Nothing Then darBan.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Computes the balance of the bank's accounting account as total debit minus total credit from
    ''' the one grouped row that Leer_DebHab returns. When no row comes back, Rows(0) throws and dr1
    ''' becomes Nothing. Both reads then fail into their Catch blocks and give 0, so the balance
    ''' shows 0.00.
    ''' </summary>
    Private Sub Exhibe_Saldo()
        'Exhibe el monto del saldo
        Leer_DebHab()
        Try
            dr1 = dasImporte.Tables("tabImporte").Rows(0)
        Catch ex As Exception
            dr1 = Nothing
        End Try
        Try
            Try
                decDebe = CDec(dr1.Item("aDeb"))
            Catch ex As Exception
                decDebe = 0
            End Try
        Catch ex As Exception
        End Try

        Try
            Try
                decHaber = CDec(dr1.Item("aHab"))
            Catch ex As Exception
                decHaber = 0
            End Try
        Catch ex As Exception
        End Try

        ' Example: aDeb 1500 and aHab 2000 give -500, which is shown as "-500.00" in red. A value
        ' of 1234.5 is shown as "1,234.50".
        decSaldo = decDebe - decHaber
        lblSaldo.Text = Format(decSaldo, "#,##0.00")


        If decSaldo < 0 Then
            lblSaldo.ForeColor = Color.Red
        Else
            lblSaldo.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Sums CntCdx debits and credits grouped by account, and the HAVING clause keeps only
    ''' strCtaContab, so at most one row returns. Errors are swallowed with no message. Exhibe_Saldo
    ''' then treats a missing row as zero.
    ''' </summary>
    Private Sub Leer_DebHab()
        Try
            cnnBDCntImporte.ConnectionString = modstrcnnBDCnt
            cnnBDCntImporte.Open()

            strImporte = "SELECT CntCdx_Cta AS aCta, " & _
                         "SUM(CntCdx_Deb) AS aDeb, " & _
                         "SUM(CntCdx_Hab) AS aHab " & _
                         "FROM CntCdx GROUP BY CntCdx_Cta HAVING CntCdx_Cta = " & PreparaStr(strCtaContab)

            dapImporte.SelectCommand = New SqlClient.SqlCommand(strImporte, cnnBDCntImporte)
            ' A new DataSet is created before Fill, so if the query fails the table is absent and
            ' Exhibe_Saldo falls back to zero.
            dasImporte = New DataSet
            dapImporte.Fill(dasImporte, "tabImporte")
            datImporte = dasImporte.Tables("tabImporte")

            If Not dasImporte Is Nothing Then
                davImporte = New DataView
                davImporte = dasImporte.Tables("tabImporte").DefaultView()
            End If
        Catch ex As Exception
        Finally
            dapImporte.Dispose()
            dasImporte.Dispose()
            cnnBDCntImporte.Close()
            cnnBDCntImporte.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Both tooltips describe right-click document lookup on txtDoc. This variant adds a second
    ''' line, split with Chr(13), saying that 0 means a payment with no document.
    ''' </summary>
    Private Sub Tool_Tip2()
        ToolTip2.SetToolTip(txtDoc, "Clic derecho para consultar documentos." & Chr(13) & _
                                        "0 para abonos sin documento.")
    End Sub
    Private Sub Tool_Tip3()
        ToolTip3.SetToolTip(txtDoc, "Clic derecho para consultar documentos.")
    End Sub

    ''' <summary>
    ''' Checks that three policy types exist in accounting: modPolCar, modPolAbo and "TF". Each
    ''' check passes its key to Leer_TipPol through the shared field strTipo. Me.Close does not
    ''' leave this method, so the remaining checks still run, and each missing type shows its own
    ''' message.
    ''' </summary>
    Private Sub Validar_TipoDePoliza()
        strTipo = modPolCar
        Leer_TipPol()
        If bolExisteTipPol = False Then
            MessageBox.Show("No existe el tipo de póliza, " & modPolCar & Chr(13) & _
                            "para crear su aplicación contable." & Chr(13) & _
                            "PC = Póliza de compras." & Chr(13) & _
                            "Debe darla de alta en contabilidad.", _
                            "Opción no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Me.Close()
        End If

        strTipo = modPolAbo
        Leer_TipPol()
        If bolExisteTipPol = False Then
            MessageBox.Show("No existe el tipo de póliza, " & modPolAbo & Chr(13) & _
                            "para crear su aplicación contable." & Chr(13) & _
                            "PE = Póliza de egresos." & Chr(13) & _
                            "Debe darla de alta en contabilidad.", _
                            "Opción no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Me.Close()
        End If

        strTipo = "TF"
        Leer_TipPol()
        If bolExisteTipPol = False Then
            MessageBox.Show("No existe el tipo de póliza, TF" & Chr(13) & _
                            "para crear su aplicación contable." & Chr(13) & _
                            "TF = Póliza de transferencia." & Chr(13) & _
                            "Debe darla de alta en contabilidad.", _
                            "Opción no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Looks up the warehouse in txtAlm and shows its name. The account and account name are read
    ''' only when staCnx is "1". Otherwise strCtaAlm and strNomCtaAlm keep their earlier values.
    ''' bolExisteAlm becomes True once a row is read.
    ''' </summary>
    Private Sub Leer_Almacen()
        Try
            bolExisteAlm = False

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader

            'si existe la clave
            If darAlm.HasRows Then
                If darAlm.Read() Then

                    'Nombre
                    Try
                        lblAlm.Text = CStr(darAlm.GetString(1).Trim())
                    Catch ex As Exception
                        lblAlm.Text = "" 'Campo
                    End Try

                    'Cuenta y Nombre de la Cta
                    If staCnx = "1" Then
                        ' Both columns share one Try, so a failure on either one clears both
                        ' values.
                        Try
                            strCtaAlm = CStr(darAlm.GetString(2).Trim())
                            strNomCtaAlm = CStr(darAlm.GetString(3).Trim())
                        Catch ex As Exception
                            strCtaAlm = "" 'Campo
                            strNomCtaAlm = "" 'Campo
                        End Try
                    End If

                    bolExisteAlm = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds strClave from the document text and strNum, then totals datCdx after Cargar_Doc. aHab
    ''' is the document amount, and aDeb plus the new amount in txtImp is the amount paid. Example:
    ''' aHab 1000, aDeb 600 and txtImp 500 give 1100 &gt; 1000, so bolImp becomes True. bolImp is
    ''' only ever set here, never cleared, so the caller must reset it.
    ''' </summary>
    Private Sub Validar_Documento()
        strClave = CStr(txtDoc.Text.Trim & strNum)
        Cargar_Doc()

        strFiltro = ""
        Try
            ' An empty filter sums every row. On an empty table Compute returns DBNull, CDec
            ' throws, and the total becomes 0.
            decTotDoc = CDec(datCdx.Compute("SUM(aHab)", strFiltro))
        Catch ex As Exception
            decTotDoc = 0
        End Try

        Try
            decTotPag = CDec(datCdx.Compute("SUM(aDeb)", strFiltro))
        Catch ex As Exception
            decTotPag = 0
        End Try

        ' CDec has no Try here, so text in txtImp that is not numeric raises to the caller.
        decTotPag = decTotPag + CDec(txtImp.Text)

        If decTotPag > decTotDoc Then
            bolImp = True
        End If
    End Sub
    ''' <summary>
    ''' Reads the policy type whose key is in strTipo and keeps its description in strDescPol. If
    ''' column 1 cannot be read, the description falls back to "POLIZA DE EGRESOS". bolExisteTipPol
    ''' becomes True once a row is read.
    ''' </summary>
    Private Sub Leer_TipPol()
        Try
            bolExisteTipPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strTipPol = "SELECT * FROM CntTipPol WHERE CntTipPol_Clave = " & PreparaStr(strTipo)
            cmdTipPol = New SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand = New SqlCommand(strTipPol, cnnBDCnt)
            darTipPol = cmdTipPol.ExecuteReader

            'Si existe el registro
            If darTipPol.HasRows Then
                If darTipPol.Read() Then
                    'Nombre
                    Try
                        strDescPol = CStr(darTipPol.GetString(1).Trim())
                    Catch ex As Exception
                        strDescPol = "POLIZA DE EGRESOS" 'Campo
                    End Try
                    bolExisteTipPol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdTipPol.Dispose()
            dapTipPol.Dispose()
            If darTipPol IsNot Nothing Then darTipPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Val takes the leading number of modMesOpe, so "03" maps to "Marzo". A value outside 1 to 12
    ''' leaves modNomMes unchanged.
    ''' </summary>
    Private Sub Nombre_Mes()
        Select Case Val(modMesOpe)
            Case 1
                modNomMes = "Enero"
            Case 2
                modNomMes = "Febrero"
            Case 3
                modNomMes = "Marzo"
            Case 4
                modNomMes = "Abril"
            Case 5
                modNomMes = "Mayo"
            Case 6
                modNomMes = "Junio"
            Case 7
                modNomMes = "Julio"
            Case 8
                modNomMes = "Agosto"
            Case 9
                modNomMes = "Septiembre"
            Case 10
                modNomMes = "Octubre"
            Case 11
                modNomMes = "Noviembre"
            Case 12
                modNomMes = "Diciembre"
        End Select
    End Sub
    ''' <summary>
    ''' Walks every row of modDavDoc by moving the grid's CurrentRowIndex, not by indexing with
    ''' intI. For each row with a positive aPago it sets the shared fields and calls Grabar_CdxCxp
    ''' to record a payment movement of type strMP1. A key, document or number that fails to read
    ''' keeps the value from the previous row.
    ''' </summary>
    Private Sub Grabar_Cxp()
        modTipCxp = strMP1 'Pago a la cxp

        'Actualiza el detalle del documento
        grdDoc.DataSource = modDavDoc

        If modDavDoc.Count > 0 Then
            grdDoc.CurrentRowIndex = 0
        End If

        For intI = 0 To modDavDoc.Count - 1
            Try
                strClave = CStr(modDavDoc.Item(grdDoc.CurrentRowIndex)("aCve"))
            Catch ex As Exception
            End Try

            Try
                strDoc = CStr(modDavDoc.Item(grdDoc.CurrentRowIndex)("aDoc"))
            Catch ex As Exception
            End Try

            Try
                strNum = CStr(modDavDoc.Item(grdDoc.CurrentRowIndex)("aNum"))
            Catch ex As Exception
            End Try

            Try
                decDeb = CDec(modDavDoc.Item(grdDoc.CurrentRowIndex)("aPago"))
            Catch ex As Exception
                decDeb = 0
            End Try

            ' Rows with a payment of zero or less, or an unreadable one, write nothing.
            If decDeb > 0 Then

                strPrv = txtPrv.Text.Trim
                strNomPrv = lblPrv.Text.Trim

                decHab = 0
                ' The movement date comes from dtpFec in yyyyMMdd form. Leer_Ptr later matches the
                ' inserted row on this same strFechaG.
                strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd").ToString

                strFechaG2 = Format(CDate(modDavDoc.Item(grdDoc.CurrentRowIndex)("aVen")), "yyyyMMdd").ToString
                strDes = modConcepto
                decTca = CDec(modDavDoc.Item(grdDoc.CurrentRowIndex)("aTca"))
                strTip = modTipCxp

                Grabar_CdxCxp()
            End If
            ' The grid row is advanced to intI + 1, which keeps it one step ahead for the next
            ' pass.
            grdDoc.CurrentRowIndex = intI + 1
        Next

    End Sub
    ''' <summary>
    ''' Inserts the payment into CxpCdx with nature "1", decDeb as the debit and 0 as the credit,
    ''' then finds that new row through Leer_Ptr. It then inserts the matching CxpImp line with its
    ''' pointer and the decSubR, decIvaR, decIepsR and decTotR amounts. This order is required:
    ''' without the CxpCdx row, Leer_Ptr finds nothing and the CxpImp insert is skipped.
    ''' </summary>
    Private Sub Grabar_CdxCxp()
        Try
            strCdx = "INSERT INTO CxpCdx VALUES (" & _
                        PreparaStr(strClave) & "," & _
                        PreparaStr(strDoc) & "," & _
                        PreparaStr(strNum) & "," & _
                        PreparaStr(strPrv) & "," & _
                        PreparaStr(strNomPrv) & "," & _
                        PreparaStr("1") & "," & _
                        PreparaStr(CStr(decDeb)) & "," & _
                        PreparaStr(CStr(decHab)) & "," & _
                        PreparaStr(strFechaG) & "," & _
                        PreparaStr(strFechaG2) & "," & _
                        PreparaStr(strDes.Trim) & "," & _
                        PreparaStr(CStr(decTca)) & "," & _
                        PreparaStr(strTip.Trim) & "," & _
                        PreparaStr(strClavePol) & "," & _
                        PreparaStr(txtBan.Text.Trim) & ")"

            ' The statement text goes through strDatos to Actualiza_datosCxp, and the adapter's
            ' InsertCommand is set to the same text.
            dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxp)
            strDatos = strCdx
            Actualiza_datosCxp()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
        End Try

        'CxpImp
        'Datos del puntero
        'StrClave,StrPrv,StrNat,StrFechaG
        'Leer puntero y actualizar CdxImp
        Leer_Ptr()
        ' When no matching movement is found, the method returns without writing CxpImp.
        If bolExisteDoc = False Then Exit Sub
        Try
            strCdx = "INSERT INTO CxpImp VALUES (" & _
                        PreparaStr(strClave) & "," & _
                        PreparaStr(CStr(intPtr)) & "," & _
                        PreparaStr(CStr(decSubR)) & "," & _
                        PreparaStr(CStr(decIvaR)) & "," & _
                        PreparaStr(CStr(decIepsR)) & "," & _
                        PreparaStr(CStr(decTotR)) & ")"

            dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxp)
            strDatos = strCdx
            Actualiza_datosCxp()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Finds the CxpCdx movement that Grabar_CdxCxp just wrote by key, provider, nature "1", a
    ''' positive debit and date, and keeps column 0 as intPtr. When several rows match, the first
    ''' one read is used.
    ''' </summary>
    Private Sub Leer_Ptr()
        Try
            bolExisteDoc = False
            cnnBDCxpDoc.ConnectionString = modstrcnnBDCxp
            cnnBDCxpDoc.Open()

            ' strDoc is overwritten with the query text, which replaces the document number set in
            ' Grabar_Cxp. Grabar_Cxp reloads strDoc for each row.
            strDoc = "SELECT * FROM vwCdx WHERE aCve = " & PreparaStr(strClave) & _
                      " AND aPrv = " & PreparaStr(strPrv) & _
                      " AND aNat = " & PreparaStr("1") & _
                      " AND aDeb > " & PreparaStr("0") & _
                      " AND aFec = " & PreparaStr(strFechaG)

            cmdDoc = New SqlCommand(strDoc, cnnBDCxpDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDCxpDoc)
            darDoc = cmdDoc.ExecuteReader

            'Si existe el registro
            If darDoc.HasRows Then
                If darDoc.Read() Then
                    'Puntero
                    Try
                        intPtr = CInt(darDoc.GetInt32(0))
                    Catch ex As Exception
                        intPtr = CInt("") 'Campo
                    End Try
                    bolExisteDoc = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDCxpDoc.Close()
            cnnBDCxpDoc.Dispose()
        End Try
    End Sub
End Class
End Namespace
