' Looks up records for this payables movement form: a supplier with its city, zone and VAT rate,
' and a document type with its nature, copying columns into labels and shared form fields. The
' lookups chain through shared fields: Leer_Prv sets strCiu for Leer_Ciudad and strZonPrv for
' Leer_Zon, Leer_Zon sets strTabIvaPrv for Leer_IvaPrv, and Leer_Tip sets strNatu for Leer_Nat.
' Each lookup sets its bolExiste flag to True only when a row is read, and shows any database
' error in a message box rather than raising it. The remaining routines clear the entry fields,
' enable or disable controls, and limit the date picker to the working year in modAno.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Namespace TelveNix
Partial Public Class frmCxp_Movimientos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the supplier whose key is in txtPrv. Columns are read by position from SELECT *, so
    ''' the OpePrv column order must match these ordinals. Any column that is NULL or of another
    ''' type makes GetString or GetInt32 throw, and the inner Catch substitutes a default. Only the
    ''' first row is used. Callers should test bolExistePrv, not whether the labels are filled.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            'busca un proveedor
            'verifica si existe
            bolExistePrv = False
            ' Cleared up front so a missing supplier leaves zero credit days rather than the
            ' previous supplier's.
            intDias = 0
            ' The connection string is assigned on every call because the connection is closed and
            ' disposed at the end of each call.
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strPrv = "SELECT * FROM OpePrv " _
                    & "WHERE OpePrv_Cve = @OpePrv_Cve"
            cmdPrv = New SqlCommand(strPrv, cnnBDOpePrv)
            ' ParametroStr turns a blank key into DBNull, and "= NULL" matches no row, so a blank
            ' txtPrv leaves bolExistePrv False.
            cmdPrv.Parameters.AddWithValue("@OpePrv_Cve", ParametroStr(txtPrv.Text.ToString))
            dapPrv.SelectCommand = New SqlCommand(strPrv, cnnBDOpePrv)
            dapPrv.SelectCommand.Parameters.AddWithValue("@OpePrv_Cve", ParametroStr(txtPrv.Text.ToString))
            darPrv = cmdPrv.ExecuteReader
            If darPrv.HasRows = True Then
                If darPrv.Read Then
                    Try
                        mRfcBenef = darPrv.GetString(1).Trim
                    Catch ex As Exception
                        mRfcBenef = ""
                    End Try
                    mRfc = mRfcBenef
                    Try
                        lblPrv.Text = darPrv.GetString(2).Trim
                    Catch ex As Exception
                        lblPrv.Text = ""
                    End Try
                    mNomBenef = lblPrv.Text
                    mEmp = mNomBenef
                    Try
                        lblDom.Text = darPrv.GetString(3).Trim
                    Catch ex As Exception
                        lblDom.Text = ""
                    End Try
                    mDom = lblDom.Text
                    Try
                        mCol = darPrv.GetString(4).Trim
                    Catch ex As Exception
                        mCol = ""
                    End Try
                    Try
                        strCiu = darPrv.GetString(5).Trim
                    Catch ex As Exception
                        strCiu = ""
                    End Try
                    ' Leer_Ciudad opens its own connection because this reader still holds
                    ' cnnBDOpePrv open. It takes strCiu, so it must run after the assignment
                    ' above. It fills strEdo, which the next line combines with strCiu.
                    Leer_Ciudad()
                    ' For city key "X" and state "Y" this gives "X,  Y", with two spaces after the
                    ' comma.
                    mCiu = strCiu + ",  " + strEdo
                    Try
                        mCp = darPrv.GetString(6).Trim
                    Catch ex As Exception
                        mCp = ""
                    End Try
                    Try
                        mFol = darPrv.GetString(10).Trim
                    Catch ex As Exception
                        mFol = ""
                    End Try
                    Try
                        mCurp = darPrv.GetString(11).Trim
                    Catch ex As Exception
                        mCurp = ""
                    End Try

                    Try
                        strCtaPrv = darPrv.GetString(16).Trim
                    Catch ex As Exception
                        strCtaPrv = ""
                    End Try
                    Try
                        strNomPrv = darPrv.GetString(17).Trim
                    Catch ex As Exception
                        strNomPrv = ""
                    End Try
                    Try
                        strCtaPrv2 = darPrv.GetString(18).Trim
                    Catch ex As Exception
                        strCtaPrv2 = ""
                    End Try
                    Try
                        strNomPrv2 = darPrv.GetString(19).Trim
                    Catch ex As Exception
                        strNomPrv2 = ""
                    End Try

                    'lee los dias y limite de credito
                    Try
                        intDias = darPrv.GetInt32(24)
                    Catch ex As Exception
                        intDias = 0
                    End Try
                    Try
                        decLimCre = darPrv.GetDecimal(25)
                    Catch ex As Exception
                        decLimCre = "0"
                    End Try

                    'si viene vacia la clave de tipo de tercero
                    Try
                        ' Used when column 14 is NULL or unreadable.
                        strTipTer = darPrv.GetString(14).Trim
                    Catch ex As Exception
                        strTipTer = "04"
                    End Try

                    'si viene vacia la clave de tipo de operacion
                    Try
                        ' Same fallback rule for column 15.
                        strTipOpe = darPrv.GetString(15).Trim
                    Catch ex As Exception
                        strTipOpe = "85"
                    End Try

                    'obtiene la zona del proveedor
                    decPivaPrv = 0
                    ' If column 20 cannot be read, Leer_Zon is skipped. decPivaPrv then stays zero
                    ' and falls back to modPiva below.
                    Try
                        strZonPrv = darPrv.GetString(20).Trim
                        Leer_Zon()
                    Catch ex As Exception
                        strZonPrv = ""
                    End Try

                    ' A zero here means the supplier has no zone or an unknown one, or the zone's
                    ' VAT table had no row, had no readable rate, or stored zero. In those cases
                    ' the rate from modPiva is used, not the previous supplier's.
                    If decPivaPrv = 0 Then
                        decPivaPrv = modPiva
                    End If

                    fraIva.Visible = True
                    ' The character at position 21 of modVecCxp decides whether the user may edit
                    ' the rate. Inicializar_Campos applies the same rule.
                    If Mid(modVecCxp, 21, 1) = "1" Then
                        txtIva.Enabled = True
                    Else
                        txtIva.Enabled = False
                    End If
                    ' Shows four decimals: 16 becomes "16.0000" and 0.16 becomes "0.1600".
                    txtIva.Text = Format(decPivaPrv, "#0.0000").ToString

                    'para los addendas
                    strRfcDes = mRfcBenef
                    Try
                        strBcoSatDes = darPrv.GetString(29).Trim
                    Catch ex As Exception
                        strBcoSatDes = ""
                    End Try
                    mBanDes = strBcoSatDes
                    Try
                        strCtaBcoSatDes = darPrv.GetString(30).Trim
                    Catch ex As Exception
                        strCtaBcoSatDes = ""
                    End Try
                    mCtaBanDes = strCtaBcoSatDes

                    ' Set last, so an exception in any step above leaves the flag False.
                    bolExistePrv = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPrv.Dispose()
            dapPrv.Dispose()
            ' The reader may be Nothing if the query failed before ExecuteReader, so it is closed
            ' only when present. Closing it before the connection releases the connection.
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Finds the zone named by strZonPrv. It reads the VAT table key from column 4 into
    ''' strTabIvaPrv and passes it to Leer_IvaPrv, again on a separate connection because this
    ''' reader stays open. bolExisteZon becomes True only after that nested lookup returns.
    ''' </summary>
    Private Sub Leer_Zon()
        'busca una zon
        'verifica si existe
        bolExisteZon = False
        Try
            cnnBDOpeZon.ConnectionString = modstrcnnBDOpe
            cnnBDOpeZon.Open()
            strZon = "SELECT * FROM OpeZon " _
                    & "WHERE OpeZon_Cve = @OpeZon_Cve"
            cmdZon = New SqlCommand(strZon, cnnBDOpeZon)
            cmdZon.Parameters.AddWithValue("@OpeZon_Cve", ParametroStr(strZonPrv))
            dapZon.SelectCommand = New SqlCommand(strZon, cnnBDOpeZon)
            dapZon.SelectCommand.Parameters.AddWithValue("@OpeZon_Cve", ParametroStr(strZonPrv))
            darZon = cmdZon.ExecuteReader
            If darZon.HasRows = True Then
                If darZon.Read Then
                    Try
                        strTabIvaPrv = darZon.GetString(4).Trim
                    Catch ex As Exception
                        ' A blank key reaches Leer_IvaPrv as DBNull, finds no row, and leaves
                        ' decPivaPrv at zero.
                        strTabIvaPrv = ""
                    End Try
                    Leer_IvaPrv()
                    bolExisteZon = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdZon.Dispose()
            dapZon.Dispose()
            If darZon IsNot Nothing Then darZon.Close()
            cnnBDOpeZon.Close()
            cnnBDOpeZon.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the rate for the VAT table in strTabIvaPrv into decPivaPrv from column 1. The rate is
    ''' zeroed first, so a missing table, missing row or unreadable rate all yield zero. Leer_Prv
    ''' then replaces that zero with modPiva.
    ''' </summary>
    Private Sub Leer_IvaPrv()
        'busca una tabla de iva
        Try
            decPivaPrv = 0.0

            cnnBDOpeIvaPrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIvaPrv.Open()
            strIvaPrv = "SELECT * FROM OpeIva " _
                    & "WHERE OpeIva_Clave = @OpeIva_Clave"
            cmdIvaPrv = New SqlCommand(strIvaPrv, cnnBDOpeIvaPrv)
            cmdIvaPrv.Parameters.AddWithValue("@OpeIva_Clave", ParametroStr(strTabIvaPrv))
            dapIvaPrv.SelectCommand = New SqlCommand(strIvaPrv, cnnBDOpeIvaPrv)
            dapIvaPrv.SelectCommand.Parameters.AddWithValue("@OpeIva_Clave", ParametroStr(strTabIvaPrv))
            darIvaPrv = cmdIvaPrv.ExecuteReader
            If darIvaPrv.HasRows = True Then
                If darIvaPrv.Read Then
                    Try
                        decPivaPrv = CType(darIvaPrv.GetDecimal(1), Decimal)
                    Catch ex As Exception
                        decPivaPrv = 0.0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIvaPrv.Dispose()
            dapIvaPrv.Dispose()
            If darIvaPrv IsNot Nothing Then darIvaPrv.Close()
            cnnBDOpeIvaPrv.Close()
            cnnBDOpeIvaPrv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the document type in txtTip. It fills lblTip and the nature key strNatu, and may widen
    ''' the date limit. It then resolves the nature and loads the accounting and complementary
    ''' account keys and names from columns 6 to 9. Unreadable account columns default to "0".
    ''' </summary>
    Private Sub Leer_Tip()
        'busca el registro del tipo de documentos
        Try
            ' Start from today as the upper limit. Only the year check below may move it.
            dtpFec.MaxDate = Today.Date
            'verifica si existe
            bolExisteTip = False
            cnnBDCxpTip.ConnectionString = modstrcnnBDCxp
            cnnBDCxpTip.Open()
            strTip = "SELECT * FROM CxpTip " _
                    & "WHERE CxpTip_Tip = @CxpTip_Tip"
            cmdTip = New SqlCommand(strTip, cnnBDCxpTip)
            cmdTip.Parameters.AddWithValue("@CxpTip_Tip", ParametroStr(txtTip.Text.ToString))
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDCxpTip)
            dapTip.SelectCommand.Parameters.AddWithValue("@CxpTip_Tip", ParametroStr(txtTip.Text.ToString))
            darTip = cmdTip.ExecuteReader
            If darTip.HasRows = True Then
                If darTip.Read Then
                    Try
                        lblTip.Text = darTip.GetString(1).Trim
                    Catch ex As Exception
                        txtTip.Text = ""
                    End Try
                    Try
                        strNatu = darTip.GetString(2).Trim
                    Catch ex As Exception
                        ' A NULL nature is treated as "0", which also makes the year check below
                        ' apply.
                        strNatu = "0"
                    End Try
                    ' When position 23 of modVecCxp is "1" and the nature is "0", the latest date
                    ' becomes December 31 of modAno instead of today.
                    If Mid(modVecCxp, 23, 1) = "1" Then
                        'si novalida el año de registro
                        If strNatu = "0" Then
                            dtpFec.MaxDate = New Date(CInt(modAno), 12, 31)
                        End If
                    End If

                    'lee la naturaleza del tipo de docto
                    Leer_Nat()
                    Try
                        strCtaContabTip = darTip.GetString(6).Trim
                    Catch ex As Exception
                        strCtaContabTip = "0"
                    End Try

                    Try
                        strNomCtaContabTip = darTip.GetString(7).Trim
                    Catch ex As Exception
                        strNomCtaContabTip = "0"
                    End Try

                    Try
                        strCtaCompTip = darTip.GetString(8).Trim
                    Catch ex As Exception
                        strCtaCompTip = "0"
                    End Try

                    Try
                        strNomCtaCompTip = darTip.GetString(9).Trim
                    Catch ex As Exception
                        strNomCtaCompTip = "0"
                    End Try
                    bolExisteTip = True
                End If
            End If
            ' Return still runs the Finally block, so the reader and connection are released on
            ' this path too.
            Return
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdTip.Dispose()
            dapTip.Dispose()
            If darTip IsNot Nothing Then darTip.Close()
            cnnBDCxpTip.Close()
            cnnBDCxpTip.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up strNatu in CxpNat and shows its description in lblNat. bolExisteNat is True only
    ''' when a row is read.
    ''' </summary>
    Private Sub Leer_Nat()
        'busca la naturaleza del tipo de documentos
        Try
            'verifica si existe
            bolExisteNat = False
            cnnBDCxpNat.ConnectionString = modstrcnnBDCxp
            cnnBDCxpNat.Open()
            strNat = "SELECT * FROM CxpNat " _
                    & "WHERE CxpNat_Nat = @CxpNat_Nat"
            cmdNat = New SqlCommand(strNat, cnnBDCxpNat)
            cmdNat.Parameters.AddWithValue("@CxpNat_Nat", ParametroStr(strNatu))
            dapNat.SelectCommand = New SqlCommand(strNat, cnnBDCxpNat)
            dapNat.SelectCommand.Parameters.AddWithValue("@CxpNat_Nat", ParametroStr(strNatu))
            darNat = cmdNat.ExecuteReader
            If darNat.HasRows = True Then
                If darNat.Read Then
                    Try
                        lblNat.Text = darNat.GetString(1).Trim
                    Catch ex As Exception
                        lblNat.Text = ""
                    End Try
                    bolExisteNat = True
                End If
            End If
            Return
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNat.Dispose()
            dapNat.Dispose()
            If darNat IsNot Nothing Then darNat.Close()
            cnnBDCxpNat.Close()
            cnnBDCxpNat.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up strCiu in OpeCiu. It fills lblCiu and strEdo, and sets bolExisteCiu only when a row
    ''' is found. strEdo is assigned only on a successful read, and Leer_Prv uses it right away.
    ''' </summary>
    Private Sub Leer_Ciudad()
        'busca a la ciudad
        Try
            'verifica si existe
            bolExisteCiu = False
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu " _
                    & "WHERE OpeCiu_Cve = @OpeCiu_Cve"
            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiu)
            cmdCiudades.Parameters.AddWithValue("@OpeCiu_Cve", ParametroStr(strCiu))
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDOpeCiu)
            dapCiudades.SelectCommand.Parameters.AddWithValue("@OpeCiu_Cve", ParametroStr(strCiu))
            darCiudades = cmdCiudades.ExecuteReader
            If darCiudades.HasRows = True Then
                If darCiudades.Read Then
                    Try
                        lblCiu.Text = darCiudades.GetString(1).Trim
                    Catch ex As Exception
                        lblCiu.Text = ""
                    End Try
                    Try
                        strEdo = darCiudades.GetString(2).Trim
                    Catch ex As Exception
                        strEdo = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If
            Return
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Save and print are always switched together.
    ''' </summary>
    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        GuardarToolStripButton.Enabled = bolValor
        ImprimirToolStripButton.Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Limits dtpFec to the year in modAno. If modAno is the current year, the range is January 1
    ''' to today. Otherwise it is the whole year, through December 31.
    ''' </summary>
    Private Sub Rango_Fecha()
        dtpFec.MinDate = New Date(CInt(modAno), 1, 1)
        dtpFec.MaxDate = New Date(CInt(modAno), 12, 31)

        If Val(modAno) = Val(Today.Year.ToString) Then
            dtpFec.MinDate = New Date(CInt(modAno), 1, 1)
            dtpFec.MaxDate = Today.Date
        Else
            dtpFec.MinDate = New Date(CInt(modAno), 1, 1)
            dtpFec.MaxDate = New Date(CInt(modAno), 12, 31)
        End If
    End Sub
    ''' <summary>
    ''' Puts the form back into its empty state. It clears expense and withholding accounts, hides
    ''' the withholding buttons and fees frame, clears text fields, and disables data entry. Save
    ''' and print stay enabled only while davCdx holds rows.
    ''' </summary>
    Private Sub Inicializar_Campos()
        bolPro = False
        Verificar_Prorrateo()
        decGto = 0
        mCtaGto = ""
        mNomCtaGto = ""
        mCtaIvaRet = ""
        mNomCtaIvaRet = ""
        mCtaIsrRet = ""
        mNomCtaIsrRet = ""
        cmbRet.SelectedIndex = 0
        btnIva.Visible = False
        btnIsr.Visible = False
        fraHon.Visible = False

        Label25.Text = "Almacén"
        lblAlm.Text = ""
        mGto = 0
        txtIva.Text = ""
        fraIva.Visible = False
        ' Same position-21 rule as in Leer_Prv, so the rate field's editability stays consistent
        ' after a reset.
        If Mid(modVecCxp, 21, 1) = "1" Then
            txtIva.Enabled = True
        Else
            txtIva.Enabled = False
        End If

        Inicializar_camposTxt()
        ActivarInactivar_controles(False)
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        ' The date range depends on modAno, so it is applied only when modStaCnx is "1".
        If modStaCnx = "1" Then
            Rango_Fecha()
        End If
    End Sub
    ''' <summary>
    ''' Clears every entry field, the cached account keys and names, the debit/credit totals and the
    ''' error icons. It then marks the next entry as new through bolNuevoCdx.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        mUuid = ""
        txtPrv.Text = ""
        lblPrv.Text = ""
        lblDom.Text = ""
        lblCiu.Text = ""
        txtTip.Text = ""
        txtUuid.Text = ""
        lblNat.Text = ""
        lblTip.Text = ""
        txtDoc.Text = ""
        txtImp.Text = ""
        txtAlm.Text = ""
        Inicializar_Almacen()
        Inicializar_Banco()
        ' The default dates fall inside the range Rango_Fecha sets: today for the current year,
        ' December 31 for any other year.
        If Val(modAno) = Val(Today.Year.ToString()) Then
            ' Going through the short date string drops the time part, leaving today at midnight.
            dtpFec.Value = CDate(Today.Date.ToShortDateString)
            dtpVen.Value = CDate(Today.Date.ToShortDateString)
        Else
            dtpFec.Value = New Date(CInt(modAno), 12, 31)
            dtpVen.Value = New Date(CInt(modAno), 12, 31)
        End If

        ' The exchange rate resets to the module-level value modTca rather than to blank.
        decTca = modTca
        txtTca.Text = Format(decTca, "#,##0.0000")

        txtDias.Text = ""
        txtDes.Text = ""
        lblCar.Text = ""
        lblAbo.Text = ""
        lblSal.Text = ""
        lblLim.Text = ""
        lblDis.Text = ""

        strCtaAlm = ""
        strNomCtaAlm = ""
        strCtaIva = ""
        strCtaPrv = ""
        strNomAlm = ""
        strNomIva = ""
        strNomPrv = ""
        strCtaPrv2 = ""
        strNomPrv2 = ""
        strCta = ""
        strNom = ""
        strRef = ""
        strCon = ""
        decDeb = 0.0
        decHab = 0.0
        lblDebe.Text = ""
        lblHaber.Text = ""
        lblReg2.Text = ""

        ' An empty message removes the ErrorProvider icon from each validated field.
        ErrorProv.SetError(txtPrv, "")
        ErrorProv.SetError(txtTip, "")
        ErrorProv.SetError(txtDoc, "")
        ErrorProv.SetError(txtImp, "")
        ErrorProv.SetError(txtDias, "")
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtUuid, "")

        'carga el formato contable
        If staCnx = "1" Then
            Carga_FormatoCnt()
        End If

        bolNuevoCdx = True
    End Sub
    Private Sub Inicializar_Banco()
        txtBan.Text = ""
        lblNombreBanco.Text = ""
        lblCtaContab.Text = ""
        lblCuentaBanco.Text = ""
        lblSucursalBanco.Text = ""
        lblSaldo.Text = ""
        PicLogoBanco.Image = Nothing
        ' The bank and warehouse fields are disabled here. ActivarInactivar_controles does not
        ' touch them.
        txtBan.Enabled = False
    End Sub
    Private Sub Inicializar_Almacen()
        lblAlm.Text = ""
        lblTipPol.Text = ""
        txtAlm.Enabled = False
    End Sub
    Private Sub Inicializar_Totales()
        lblReg2.Text = ""
        lblDebe.Text = ""
        lblHaber.Text = ""
    End Sub
    ''' <summary>
    ''' Enables or disables the main entry controls together. txtBan and txtAlm are left to their
    ''' own initializers.
    ''' </summary>
    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)
        txtPrv.Enabled = bolValor
        txtTip.Enabled = bolValor
        txtDoc.Enabled = bolValor
        cmbNum.Enabled = bolValor
        txtImp.Enabled = bolValor
        dtpFec.Enabled = bolValor
        dtpVen.Enabled = bolValor
        txtDias.Enabled = bolValor
        txtDes.Enabled = bolValor
        txtUuid.Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Fills MsgErr slots 0 through 7 with the validation texts. It must run before any code reads
    ''' those slots.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
    ''' <summary>
    ''' Builds an inline SQL literal. Blank or all-space input becomes the bare word NULL. Otherwise
    ''' single quotes are doubled and the trimmed text is quoted, so a'b becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function
    ''' <summary>
    ''' Parameter value for the lookups: trimmed text, or DBNull for blank input, so "  ABC " is
    ''' sent as "ABC" and "   " as NULL.
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function
    ''' <summary>
    ''' intMensaje 1 asks for confirmation and stores the answer in Respuesta. 2 shows a warning
    ''' only. Any other value shows nothing and leaves Respuesta unchanged.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub
End Class
End Namespace
