' Builds and saves accounting vouchers (pólizas) from the payables movements form into the
' accounting database. Grabar_poliza derives the voucher type from strNatu and fills the header
' fields. It then picks a month-specific folio procedure with Selecciona_strIncFolio and runs it
' in Genera_folio, inserts the CntPol header through Actualiza_DatosCnt, and finally lets
' Grabar_CdxCnt insert the detail rows held in table tabCdx2 of dasCdx2. That table is loaded by
' Carga_FormatoCnt, gets new rows through Registra_EnGrid2 and is totaled by Calcula_total2. Steps
' share state through form-level variables, with bolErrorPol carrying failures forward, and each
' step opens and disposes its own connection; Conexion_a_Contabilidad sets the modStaCnx switch
' that ValidaCtaContab checks.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Namespace TelveNix
Partial Public Class frmCxp_Movimientos
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'Variables a nivel de form


#End Region

#Region "Procedimientos Cuentas por Pagar"
    '****************************************************************************************************************
    Private Sub Leer_Iva2()
        '*******************************************************************************************************
        'Busca el IVA para calcularlo.
        decIvaX = 0
        ' Reads the CntCdx row whose key is strPolX and whose account is modCtaIva, using
        ' connection string strcnnBDCnt2. decIvaX was reset to 0 first, so it stays 0 when there
        ' is no such row.
        Try
            cnnBDCnt.ConnectionString = strcnnBDCnt2
            cnnBDCnt.Open()

            strPrm = "SELECT * FROM CntCdx WHERE " & _
                "CntCdx_Clave = " & PreparaStr(strPolX) & " AND " & _
                "CntCdx_Cta = " & PreparaStr(modCtaIva)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            ' Only the reader from cmdCnt is used to get the value; the adapter is only disposed
            ' in the Finally block.
            darCnt = cmdCnt.ExecuteReader

            If darCnt.HasRows Then
                If darCnt.Read Then
                    'Si encuentra el IVA
                    Try
                        ' The value is read by column ordinal 6. A null or non-decimal value
                        ' throws inside GetDecimal, and the inner Catch turns that into 0 instead
                        ' of showing a message.
                        decIvaX = darCnt.GetDecimal(6)
                    Catch ex As Exception
                        decIvaX = 0
                    End Try
                End If

            End If

        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString, "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            ' The reader is closed before the connection, and only when it was created, so a
            ' failure in Open or in the query still reaches the connection cleanup.
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Registra_EnGrid2()
        '*******************************************************************************************************
        'Registra los datos capturados en el grid o para consulta o para eliminar.
        decDeb = Math.Round(decDeb, 2)
        ' Both amounts are rounded to cents before they are stored, so Calcula_total2 adds
        ' two-decimal values. Decimal rounding goes to the even digit on a midpoint, so 2.345
        ' becomes 2.34 and 2.355 becomes 2.36.
        decHab = Math.Round(decHab, 2)
        ' Only when bolNuevoCdx is True does a new row get appended through davCdx2. That view is
        ' the DefaultView of tabCdx2, so after EndEdit the row is an Added row in the table that
        ' Grabar_CdxCnt later inserts. The other branch changes nothing.
        If bolNuevoCdx Then
            Try
                ' davCdx2 must already be bound by Carga_FormatoCnt. If it is Nothing, AddNew
                ' throws and the Catch only shows the message.
                Dim drwRenglon2 As DataRowView = davCdx2.AddNew
                drwRenglon2.BeginEdit()
                drwRenglon2("aCta") = strCta.Trim
                drwRenglon2("aNom") = strNom.Trim
                drwRenglon2("aDes") = strCon.Trim
                drwRenglon2("aDeb") = decDeb
                drwRenglon2("aHab") = decHab
                drwRenglon2("aRef") = strRef.Trim
                drwRenglon2.EndEdit()
            Catch exc As Exception
                System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
            End Try
        Else
            Try
            Catch exc As Exception
                System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
            End Try
        End If
        ' The flag is set back to True after every call, so each later call appends a row unless a
        ' caller clears the flag just before it.
        bolNuevoCdx = True
    End Sub
    Private Sub Carga_FormatoCnt()
        '*******************************************************************************************************
        'Carga el Formato
        Try
            ' Clearing the dataset first discards the previous detail rows, so a voucher never
            ' carries rows from an earlier load.
            dasCdx2.Clear()

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' Fill creates tabCdx2 with the columns of vwPolCdx (aCta, aNom, aDes, aDeb, aHab,
            ' aRef and the others that Grabar_CdxCnt maps), plus only the rows that match this
            ' fixed key.
            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve='0000000000'"
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCnt)
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            davCdx2 = New DataView
            ' grdCdx2 is bound to this same view, so rows added through davCdx2 show up in the
            ' grid immediately.
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            grdCdx2.DataSource = davCdx2

        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Calcula_total2()
        '*******************************************************************************************************
        'Calcula el total de los renglones capturados
        decDebe = 0
        decHaber = 0
        ' intReg takes the row count through a string conversion, and the loop below uses it as
        ' its upper bound.
        intReg = davCdx2.Count.ToString
        grdCdx2.DataSource = davCdx2
        grdCdx2.CurrentRowIndex = 0
        ' Each pass reads the row at the grid's current index and then moves the index forward, so
        ' pass intI reads row intI-1. With 3 rows it adds rows 0, 1 and 2.
        For intI = 1 To intReg
            decDebe = decDebe + CDec(davCdx2(grdCdx2.CurrentRowIndex)("aDeb"))
            decHaber = decHaber + CDec(davCdx2(grdCdx2.CurrentRowIndex)("aHab"))
            grdCdx2.CurrentRowIndex = intI
        Next
        lblReg2.Text = davCdx2.Count.ToString
        ' For example, 12345.5 is shown as "12,345.50".
        lblDebe.Text = Format(decDebe, "#,##0.00").ToString
        lblHaber.Text = Format(decHaber, "#,##0.00").ToString
        ' Leaves the last row selected in the grid after totaling.
        grdCdx2.CurrentRowIndex = intReg - 1
    End Sub
    '****************************************************************************************************************
    'Funciones que solo se ocupan en Cuentas por Pagar
    '****************************************************************************************************************
    Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Returns an empty string when the connection opens and the exception message when it
        ' fails. The Finally block closes and disposes the connection even after success, so the
        ' test never leaves it open. If the connection is already open, it returns "" without
        ' touching it.
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch exc As Exception
                Return exc.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function
    '****************************************************************************************************************
    Function PruebaConexion_BDCntAnt1(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Runs the same open-and-close test against connection string strcnnBDCnt1.
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = strcnnBDCnt1
                cnnBDCnt.Open()
                Return ""
            Catch exc As Exception
                Return exc.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function
    '****************************************************************************************************************
    Function PruebaConexion_BDCntAnt2(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ' Runs the same open-and-close test against connection string strcnnBDCnt2.
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = strcnnBDCnt2
                cnnBDCnt.Open()
                Return ""
            Catch exc As Exception
                Return exc.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function
    Private Function ValidaCtaContab() As Boolean
        '***************************************************************************************************
        'Valida si hay asignada cuentas contables a Proveedor y Banco
        Leer_Prv()
        ErrorProv.SetError(txtPrv, "")
        ' The supplier account is required only while modStaCnx is "1", the value set by
        ' Conexion_a_Contabilidad when the interface is active.
        If modStaCnx = "1" Then 'Si la Interfase a Contabilidad esta Activa
            If Len(strCtaPrv) = 0 Then
                Beep()
                ErrorProv.SetError(txtPrv, "El proveedor no tiene asignada cuenta contable")
                txtPrv.Focus()
                Return False
            Else
                ErrorProv.SetError(txtPrv, "")
            End If
        End If
        ' The bank check runs for egresos (strNatu "0") whatever the interface state. It returns
        ' False at the first failure and focuses the control at fault, so the caller can stop
        ' there.
        If strNatu = "0" Then   'Si es egreso...
            Leer_Banco()
            If bolExisteBan Then
                ErrorProv.SetError(txtBan, "")
                ' Exhibe_Saldo is reached only when the bank exists.
                Exhibe_Saldo()
                If Len(strCtaContab) = 0 Then
                    Beep()
                    ErrorProv.SetError(txtBan, "El banco no tiene asignada cuenta contable")
                    txtBan.Focus()
                    Return False
                Else
                    ErrorProv.SetError(txtBan, "")
                End If
            Else
                Beep()
                ErrorProv.SetError(txtBan, "No existe el banco")
                txtBan.Focus()
                Return False
            End If
        End If
        Return True
    End Function
    Private Function ValidaFactura() As Boolean
        '***************************************************************************************************
        'Valida el Número de Factura
        If Len(txtDoc.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtDoc, "Debe indicar un número de factura.")
            Return False
        Else
            ErrorProv.SetError(txtDoc, "")
        End If

        '****************************************
        If Len(modCtaIva) = 0 Then
            System.Windows.Forms.MessageBox.Show("No hay asignada cuenta de iva", "Status", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function
    Private Sub Grabar_poliza()
        '****************************************************************************************************************
        Try
            ' The flag is reset at the start so that a failure from an earlier save does not block
            ' this one.
            bolErrorPol = False
            modTipo = ""
            ' strNatu "0" selects modPolAbo and "1" selects modPolCar. Any other value leaves
            ' modTipo empty.
            Select Case strNatu
                Case "0" : modTipo = modPolAbo
                Case "1" : modTipo = modPolCar
            End Select

            'Datos Comunes
            '***************************
            Select Case strNatu
                Case "0" 'Egresos
                    Select Case txtTip.Text
                        Case strMP3
                            strDescPol = "POLIZA DE TRANSFERENCIA"
                            mBanDes = strBcoSatDes
                            mCtaBanDes = strCtaBcoSatDes
                            mRfcBenef = strRfcDes
                            mUuid = ""
                            ' For a transfer the type is overridden to "TF", so the folio
                            ' procedure and the voucher key both use "TF". In this branch mBanOri
                            ' and mCtaBanOri are not reset and keep their previous values.
                            ' mRfcBenef is set only in the transfer case.
                            modTipo = "TF" 'Se hizo para transferencias
                        Case Else
                            strDescPol = "POLIZA DE EGRESO"
                            mBanDes = ""
                            mCtaBanDes = ""
                            mUuid = ""
                    End Select

                Case "1" 'Ingresos
                    strDescPol = "POLIZA DE COMPRA"
                    mBanOri = ""
                    mCtaBanOri = ""
                    mBanDes = ""
                    mCtaBanDes = ""
                    Try
                        ' Only ingresos take a UUID from txtUuid; the egreso branches store an
                        ' empty string.
                        mUuid = txtUuid.Text.Trim
                    Catch ex As Exception
                        mUuid = ""
                    End Try
            End Select
            ' strTipo receives the final type, including the "TF" override, before Leer_TipPol is
            ' called.
            strTipo = modTipo
            Leer_TipPol()
            'Elimina guiones en el rfc
            Try
                ' Removes spaces, hyphens, periods, commas and apostrophes. For example,
                ' "ABC-010203 X.Y" becomes "ABC010203XY".
                mRfcBenef = Replace(mRfcBenef, "  ", "")
                mRfcBenef = Replace(mRfcBenef, " ", "")
                mRfcBenef = Replace(mRfcBenef, "-", "")
                mRfcBenef = Replace(mRfcBenef, ".", "")
                mRfcBenef = Replace(mRfcBenef, ",", "")
                mRfcBenef = Replace(mRfcBenef, "'", "")
            Catch ex As Exception
                mRfcBenef = ""
            End Try
            Try
                'Si el rfc tiene mas de 13 caracteres, se toman los primeros.
                If Len(mRfcBenef) > 13 Then
                    ' Keeps only the first 13 characters, so a 15-character value loses its last
                    ' two.
                    mRfcBenef = Mid(mRfcBenef, 1, 13)
                End If
            Catch ex As Exception
                mRfcBenef = ""
            End Try
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
            strMesAnt = modMesOpe
            ' The voucher month comes from dtpFec. A March date gives "3", which the next line
            ' pads to "03".
            modMesOpe = dtpFec.Value.Month.ToString 'No considera la fecha del catalogo.
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
            ' The folio procedure is chosen by month and then executed. If that fails, bolErrorPol
            ' is set and Exit Try skips both inserts, though the Finally block and the month
            ' restore still run.
            Selecciona_strIncFolio()
            Genera_folio()
            If bolErrorPol Then Exit Try
            ' The folio is padded to six digits, so 42 becomes "000042".
            strFolio = StrDup(6 - Len(intFolio.ToString.Trim), "0") & intFolio.ToString.Trim

            strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString 'Considera la fecha del catalogo.
            ' The key is the type, then the month, then the folio. For example, "TF", "03" and
            ' "000042" give "TF03000042".
            strClavePol = modTipo & modMesOpe & strFolio
            mPoliza = strClavePol 'Para pasarla a la forma Pascal.
            'Se asigna el valor de la variable decTc en un Try/Catch
            '************************************************************
            Try
                ' A non-numeric exchange rate falls back to 1.
                decTc = CDec(txtTca.Text)
            Catch ex As Exception
                decTc = 1
            End Try
            ' strMP1 maps to "01", strMP3 to "03" and strMP4 to "04", and any other type gives
            ' "01". strNalExt is "N" in every case.
            Select Case txtTip.Text
                Case strMP1
                    strMetPag = "01"
                    strNalExt = "N"
                Case strMP3
                    strMetPag = "03"
                    strNalExt = "N"
                Case strMP4
                    strMetPag = "04"
                    strNalExt = "N"
                Case Else
                    strMetPag = "01"
                    strNalExt = "N"

            End Select

            '****************************************
            strPol = "INSERT INTO CntPol VALUES (" & _
                PreparaStr(strClavePol) & "," & _
                PreparaStr(modTipo) & "," & _
                PreparaStr(modMesOpe) & "," & _
                PreparaStr(strFolio) & "," & _
                PreparaStr(strFechaG) & "," & _
                PreparaStr("CXP") & "," & _
                PreparaStr(mBanOri) & "," & _
                PreparaStr(mCtaBanOri) & "," & _
                PreparaStr(mBanDes) & "," & _
                PreparaStr(mCtaBanDes) & "," & _
                PreparaStr(mRfcBenef) & "," & _
                PreparaStr(mNomBenef) & "," & _
                PreparaStr(mUuid) & "," & _
                PreparaStr(strDescPol) & "," & _
                PreparaStr(CStr(decTc)) & "," & _
                PreparaStr(strMetPag) & "," & _
                PreparaStr(strNalExt) & _
                ")"

            ' The INSERT lists 17 values by position with no column list, so their order must
            ' match the column order of CntPol. The statement is actually run through strDatos in
            ' Actualiza_DatosCnt; dapPol only holds it until the Finally block disposes it.
            dapPol.InsertCommand = New SqlCommand(strPol, cnnBDCnt)
            strDatos = strPol
            Actualiza_DatosCnt()

            '****************************************
            If Not bolErrorPol Then
                ' The detail rows are written only if the header insert succeeded. They use a
                ' separate connection and no shared transaction, so a failure in Grabar_CdxCnt
                ' sets bolErrorPol after the CntPol row already exists.
                Grabar_CdxCnt()
            End If
        Catch exc As Exception
            bolErrorPol = True
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
        Finally
            dapPol.Dispose()
        End Try

        ' Restores the month saved in strMesAnt for the rest of the form.
        modMesOpe = strMesAnt
    End Sub
    Private Sub Genera_folio()
        Try
            cnnBDCntfolio.ConnectionString = modstrcnnBDCnt
            cnnBDCntfolio.Open()
            cmdFolio = New SqlCommand(strIncFolio, cnnBDCntfolio)
            ' The first value returned by the procedure chosen in Selecciona_strIncFolio becomes
            ' intFolio. This uses its own connection, separate from cnnBDCnt.
            intFolio = CInt(cmdFolio.ExecuteScalar)
        Catch exc As Exception
            bolErrorPol = True
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Only the InsertCommand is set, so Update inserts only rows in the Added state, the ones
    ''' appended by Registra_EnGrid2. Rows loaded by Fill stay Unchanged and are skipped. A modified
    ''' or deleted row would make Update throw, because there is no update or delete command.
    ''' </summary>
    Private Sub Grabar_CdxCnt()
        '*************************************************************************************************
        'Abre la Base de Datos.
        Dim sqlComd As SqlCommand
        Dim strFec1 As String
        Try
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            strFec1 = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
            ' strClavePol is written into the SQL text, so every detail row gets the key of the
            ' header just inserted. All other values come from each row through the parameters.
            sqlComd = New SqlCommand("Insert CntCdx " & _
            "(CntCdx_Clave,CntCdx_Cta,CntCdx_Nom,CntCdx_Des,CntCdx_Ref,CntCdx_Deb,CntCdx_Hab,CntCdx_Uuid,CntCdx_Rfc,CntCdx_Tc)" & _
            " values ('" & strClavePol & "',@aCta,@aNom,@aDes,@aRef,@aDeb,@aHab,@aUuidCdx,@aRfcCdx,@aTcCdx)")

            ' The fourth argument of each parameter names the source column in tabCdx2, and Update
            ' reads that column from each row. Registra_EnGrid2 does not set aUuidCdx, aRfcCdx or
            ' aTcCdx, so those parameters take whatever each row holds.
            sqlComd.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            sqlComd.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            sqlComd.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            sqlComd.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef") 'Se modificó tamaño de 6 a 8.
            sqlComd.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            sqlComd.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")
            sqlComd.Parameters.Add("@aUuidCdx", SqlDbType.Char, 36, "aUuidCdx")
            sqlComd.Parameters.Add("@aRfcCdx", SqlDbType.Char, 20, "aRfcCdx")
            sqlComd.Parameters.Add("@aTcCdx", SqlDbType.Decimal, 9, "aTcCdx")

            sqlComd.Connection = cnnBDCntCdx
            dapCdx2.InsertCommand = sqlComd
            ' One INSERT runs per Added row. A failure sets bolErrorPol, and Grabar_poliza ends
            ' with that flag set.
            dapCdx2.Update(dasCdx2, "tabCdx2")
        Catch exc As Exception
            bolErrorPol = True
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
    End Sub
    Private Sub Selecciona_strIncFolio()
        ' Val turns the padded month into a number, so "03" selects sp_Folio03Cnt, called with
        ' modTipo. A value outside 1 to 12 leaves strIncFolio as it was after the previous call.
        Select Case Val(modMesOpe)
            Case 1
                strIncFolio = "EXEC dbo.sp_Folio01Cnt " & PreparaStr(modTipo)
            Case 2
                strIncFolio = "EXEC dbo.sp_Folio02Cnt " & PreparaStr(modTipo)
            Case 3
                strIncFolio = "EXEC dbo.sp_Folio03Cnt " & PreparaStr(modTipo)
            Case 4
                strIncFolio = "EXEC dbo.sp_Folio04Cnt " & PreparaStr(modTipo)
            Case 5
                strIncFolio = "EXEC dbo.sp_Folio05Cnt " & PreparaStr(modTipo)
            Case 6
                strIncFolio = "EXEC dbo.sp_Folio06Cnt " & PreparaStr(modTipo)
            Case 7
                strIncFolio = "EXEC dbo.sp_Folio07Cnt " & PreparaStr(modTipo)
            Case 8
                strIncFolio = "EXEC dbo.sp_Folio08Cnt " & PreparaStr(modTipo)
            Case 9
                strIncFolio = "EXEC dbo.sp_Folio09Cnt " & PreparaStr(modTipo)
            Case 10
                strIncFolio = "EXEC dbo.sp_Folio10Cnt " & PreparaStr(modTipo)
            Case 11
                strIncFolio = "EXEC dbo.sp_Folio11Cnt " & PreparaStr(modTipo)
            Case 12
                strIncFolio = "EXEC dbo.sp_Folio12Cnt " & PreparaStr(modTipo)
        End Select
    End Sub
    Private Sub Actualiza_DatosCnt()
        '*************************************************************************************************
        'Abre la Base de Datos.

        Try
            ' The flag is reset here as well, so it reports only the result of this statement.
            ' Callers must check it right after this call.
            bolErrorPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' Runs whatever SQL text the caller placed in strDatos, as a non-query.
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()

        Catch exc As Exception
            bolErrorPol = True
            System.Windows.Forms.MessageBox.Show("Error al actualizar datos: " & exc.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Conexion_a_Contabilidad()
        '******************************************************************************************************
        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Inactivada.  " & Chr(13) & modstrBDCnt)
            staCnx = "0"
            modIntCnx = 0
            mIntCnt = 0
            lblBDCnt.ForeColor = Color.Red
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Activada.  " & Chr(13) & modstrBDCnt)
            staCnx = "1"
            modIntCnx = 1
            mIntCnt = 1
            lblBDCnt.ForeColor = Color.Green
            ' Leer_ParametrosCnt runs before modVecAud and modVecCxp are read below.
            Leer_ParametrosCnt()
            ' modVecAud holds one character per month, indexed by modMesOpe. For month "05", a "1"
            ' in the fifth character marks that month as audited. That sets staCnx to "0" but
            ' leaves modIntCnx and mIntCnt at 1.
            If Mid(modVecAud, CInt(modMesOpe), 1) = "1" Then
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & _
                                    "Si hay conexión a la Base de Datos, " & Chr(13) & _
                                    "pero no se permiten movimientos porque" & Chr(13) & _
                                    "el mes contable está auditado.")
                staCnx = "0"
            End If
        End If
        ' A "0" in the first character of modVecCxp turns the interface off whatever the earlier
        ' stages found, and it also clears modIntCnx and mIntCnt.
        If Mid(modVecCxp, 1, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & _
                "La conexión a la Base de Datos está " & Chr(13) & _
                "inactivada en forma manual." & Chr(13) & _
                "Opción en parámetros.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Inactivada.  " & Chr(13) & modstrBDCnt)
            staCnx = "0"
            modIntCnx = 0
            mIntCnt = 0
            lblBDCnt.ForeColor = Color.Red
        End If
        ' modStaCnx is the copy that ValidaCtaContab checks before it requires a supplier account.
        modStaCnx = staCnx

    End Sub
    '****************************************************************************************************************
#End Region


End Class
End Namespace
