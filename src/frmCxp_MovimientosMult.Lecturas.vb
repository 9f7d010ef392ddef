' Looks up supplier, movement-type, nature, city and document records in SQL Server, validates the
' movement entry, resets the form's controls and builds accounting entry rows in the davCdx2 grid.
' Every reader opens its own connection, runs one query, copies columns by ordinal into labels and
' module-level fields, then closes and disposes everything in Finally. Lookups chain through
' shared fields: Leer_Prv sets strCiu before calling Leer_Ciudad, and Leer_Tip sets strNatu before
' calling Leer_Nat. Crear_PolizaContab then uses strNatu and the supplier accounts from those
' reads, and adds each line through Registra_EnGrid2.
Imports System.Data.SqlClient

Namespace TelveNix
Partial Public Class frmCxp_MovimientosMult
    Inherits System.Windows.Forms.Form

#Region " PARAMETROS DE LA FORMA"



    ''' <summary>
    ''' Holds the boxed DialogResult from the Yes/No prompt in Exhibe_mensaje case 1, for the caller
    ''' to read afterwards; other cases leave the previous value in place.
    ''' </summary>
    Private Respuesta As Object

#End Region
    ''' <summary>
    ''' Checks the document, then the supplier, then the amount, and stops at the first failure with
    ''' a beep, an error icon and focus on that field; each check that passes clears its own icon.
    ''' Calling Leer_Prv here also refreshes the supplier labels and account fields.
    ''' </summary>
    Private Function ValidaCampos() As Boolean

        If Len(txtDoc.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtDoc, "Este campo requiere información")
            txtDoc.Focus()
            Return False
        Else
            ErrorProv.SetError(txtDoc, "")
        End If

        Leer_Prv()
        If bolExistePrv = False Then
            Beep()
            ErrorProv.SetError(txtPrv, "No existe el proveedor")
            txtPrv.Focus()
            Return False
        Else
            ErrorProv.SetError(txtPrv, "")
        End If

        ' Val reads only the leading numeric part: "" or "abc" give 0 and fail, "12x" gives 12 and
        ' passes, and "1,500" gives 1 because the comma ends the number.
        If Val(txtImp.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtImp, "Este campo debe ser diferente de cero")
            txtImp.Focus()
            Return False
        Else
            ErrorProv.SetError(txtImp, "")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Runs whatever SQL the caller has left in strDoc, with no parameters, and sets bolExisteDoc
    ''' only if a first row can be read; the row's contents are not used.
    ''' </summary>
    Private Sub Leer_Doc()

        Try
            ' Reset before the query so that a missing row or an exception both leave the flag
            ' False.
            bolExisteDoc = False

            ''PASO 1: Llenar los parámetros para la conexión a la Base de Datos
            cnnBDCxpDoc.ConnectionString = modstrcnnBDCxp

            ''PASO 2: Proceso de lectura de la Base de Datos
            cnnBDCxpDoc.Open()
            cmdDoc = New SqlCommand(strDoc, cnnBDCxpDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDCxpDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True

                End If
            End If

        Catch ex As Exception
            ' The exception is shown and swallowed, so the caller only sees bolExisteDoc still
            ' False.
            MessageBox.Show(ex.Message.ToString)
        Finally
            ''PASO 3: Liberar recursos
            cmdDoc.Dispose()
            dapDoc.Dispose()
            ' The reader is Nothing when Open or ExecuteReader threw, so it is only closed when it
            ' exists.
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDCxpDoc.Close()
            cnnBDCxpDoc.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Finds the supplier whose key is in txtPrv and copies name, address, city, two account/name
    ''' pairs, credit days and credit limit into controls and fields. Columns are read by position,
    ''' so they depend on the OpePrv column order. Each column has its own Try, so a NULL or wrongly
    ''' typed value falls back to a default instead of ending the whole read.
    ''' </summary>
    Private Sub Leer_Prv()

        Try
            ' Only the flag and intDias are reset here; the labels and account fields keep their
            ' earlier values when no row is found, so callers must check bolExistePrv before using
            ' them.
            bolExistePrv = False
            intDias = 0

            ''PASO 1: Llenar los parámetros para la conexión a la Base de Datos
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe

            ''PASO 2: Proceso de lectura de la Base de Datos
            cnnBDOpePrv.Open()
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve"
            cmdPrv = New SqlCommand(strPrv, cnnBDOpePrv)
            ' A blank key becomes DBNull, and under SQL Server's usual NULL comparison "= NULL"
            ' matches no row, so an empty txtPrv reads as a missing supplier.
            cmdPrv.Parameters.AddWithValue("@Cve", PreparaParam(txtPrv.Text.ToString))
            dapPrv.SelectCommand = New SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader()
            If darPrv.HasRows Then
                If darPrv.Read Then
                    Try
                        lblPrv.Text = darPrv.GetString(2).Trim
                    Catch ex As Exception
                        lblPrv.Text = ""
                    End Try

                    Try
                        lblDom.Text = darPrv.GetString(3).Trim
                    Catch ex As Exception
                        lblDom.Text = ""
                    End Try
                    Try
                        strCiu = darPrv.GetString(5).Trim
                    Catch ex As Exception
                        strCiu = ""
                    End Try
                    ' Has to come after strCiu is assigned. It uses its own connection, so it can
                    ' run while darPrv is still open.
                    Leer_Ciudad()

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

                    Try
                        ' Credit days, read with GetInt32, so the column must be an integer; NULL
                        ' gives 0.
                        intDias = darPrv.GetInt32(24)
                    Catch ex As Exception
                        intDias = 0
                    End Try

                    Try
                        decLimCre = darPrv.GetDecimal(25)
                    Catch ex As Exception
                        decLimCre = "0"
                    End Try


                    ' Set after all the column reads. Their inner Try blocks mean a bad column
                    ' still counts as a found supplier.
                    bolExistePrv = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ''PASO 3: Liberar recursos
            cmdPrv.Dispose()
            dapPrv.Dispose()
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Finds the movement type in txtTip and copies its description, its nature code and two
    ''' account/name pairs. The nature code drives Leer_Nat and the branch that Crear_PolizaContab
    ''' takes.
    ''' </summary>
    Private Sub Leer_Tip()

        Try
            bolExisteTip = False

            ''PASO 1: Llenar los parámetros para la conexión a la Base de Datos
            cnnBDCxpTip.ConnectionString = modstrcnnBDCxp

            ''PASO 2: Proceso de lectura de la Base de Datos
            cnnBDCxpTip.Open()
            strTip = "SELECT * FROM CxpTip WHERE CxpTip_Tip = @Tip"
            cmdTip = New SqlCommand(strTip, cnnBDCxpTip)
            cmdTip.Parameters.AddWithValue("@Tip", PreparaParam(txtTip.Text.ToString))
            dapTip.SelectCommand = New SqlCommand(strTip, cnnBDCxpTip)
            darTip = cmdTip.ExecuteReader()
            If darTip.HasRows Then
                If darTip.Read Then
                    Try
                        lblTip.Text = darTip.GetString(1).Trim
                    Catch ex As Exception
                        txtTip.Text = ""
                    End Try
                    Try
                        strNatu = darTip.GetString(2).Trim
                    Catch ex As Exception
                        ' Defaulting to "0" means Leer_Nat then looks up nature "0" and
                        ' Crear_PolizaContab takes its first branch.
                        strNatu = "0"
                    End Try
                    ' Depends on strNatu having just been set from this row.
                    Leer_Nat()
                    Try
                        ' Missing account columns default to "0", not to an empty string as in
                        ' Leer_Prv.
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

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ''PASO 3: Liberar recursos
            cmdTip.Dispose()
            dapTip.Dispose()
            If darTip IsNot Nothing Then darTip.Close()
            cnnBDCxpTip.Close()
            cnnBDCxpTip.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Looks up the nature code in strNatu in CxpNat and shows its description in lblNat;
    ''' bolExisteNat reports whether the row was found.
    ''' </summary>
    Private Sub Leer_Nat()

        Try
            bolExisteNat = False

            ''PASO 1: Llenar los parámetros para la conexión a la Base de Datos
            cnnBDCxpNat.ConnectionString = modstrcnnBDCxp

            ''PASO 2: Proceso de lectura de la Base de Datos
            cnnBDCxpNat.Open()
            strNat = "SELECT * FROM CxpNat WHERE CxpNat_Nat = @Nat"
            cmdNat = New SqlCommand(strNat, cnnBDCxpNat)
            cmdNat.Parameters.AddWithValue("@Nat", PreparaParam(strNatu))
            dapNat.SelectCommand = New SqlCommand(strNat, cnnBDCxpNat)
            darNat = cmdNat.ExecuteReader()
            If darNat.HasRows Then
                If darNat.Read Then
                    Try
                        lblNat.Text = darNat.GetString(1).Trim
                    Catch ex As Exception
                        lblNat.Text = ""
                    End Try
                    bolExisteNat = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ''PASO 3: Liberar recursos
            cmdNat.Dispose()
            dapNat.Dispose()
            If darNat IsNot Nothing Then darNat.Close()
            cnnBDCxpNat.Close()
            cnnBDCxpNat.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Looks up the city key in strCiu in OpeCiu and shows its name in lblCiu. An empty key becomes
    ''' DBNull, matches nothing, and leaves lblCiu as it was.
    ''' </summary>
    Private Sub Leer_Ciudad()

        Try

            bolExisteCiu = False

            ''PASO 1: Llenar los parámetros para la conexión a la Base de Datos
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe

            ''PASO 2: Proceso de lectura de la Base de Datos
            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @Ciu"
            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiu)
            cmdCiudades.Parameters.AddWithValue("@Ciu", PreparaParam(strCiu))
            dapCiudades.SelectCommand = New SqlCommand(strCiudades, cnnBDOpeCiu)
            darCiudades = cmdCiudades.ExecuteReader()
            If darCiudades.HasRows Then
                If darCiudades.Read Then
                    Try
                        lblCiu.Text = darCiudades.GetString(1).Trim
                    Catch ex As Exception
                        lblCiu.Text = ""
                    End Try
                    bolExisteCiu = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ''PASO 3: Liberar recursos
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()

        End Try

    End Sub

    Private Sub ActivarInactivar_Grabar(ByVal bolValor As Boolean)
        GuardarToolStripButton.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Limits dtpFec to the working year modAno. In the current year the upper bound is today, so
    ''' no future date can be picked; for a past year the whole year from January 1 to December 31
    ''' is allowed.
    ''' </summary>
    Private Sub Rango_Fecha()

        With dtpFec
            .MinDate = New Date(modAno, 1, 1)
            .MaxDate = New Date(modAno, 12, 31)
            If Val(modAno) = Val(Today.Year.ToString) Then
                .MinDate = New Date(modAno, 1, 1)
                .MaxDate = Today.Date
            Else
                .MinDate = New Date(modAno, 1, 1)
                .MaxDate = New Date(modAno, 12, 31)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Clears and disables the entry controls. Inicializar_camposTxt has just emptied txtDocA and
    ''' txtImp, so this always ends with Save disabled.
    ''' </summary>
    Private Sub Inicializar_Campos()
        Inicializar_camposTxt()
        ActivarInactivar_controles(False)

        If txtDocA.Text <> "" And txtImp.Text <> "" Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
    End Sub

    Private Sub Inicializar_camposTxt()

        ''Limpiar los campos de la forma
        txtPrv.Text = ""
        lblPrv.Text = ""
        lblDom.Text = ""
        lblCiu.Text = ""
        txtTip.Text = ""
        lblNat.Text = ""
        lblTip.Text = ""
        txtUuid.Text = ""

        ' Mid is 1-based, so this reads the third character of the modVecCxp settings string: "1"
        ' selects rad1, anything else, including a shorter string, selects rad2.
        If Mid(modVecCxp, 3, 1) = "1" Then
            rad1.Checked = True
            rad2.Checked = False
        Else
            rad1.Checked = False
            rad2.Checked = True
        End If

        txtDocA.Text = ""
        cmbNumA.SelectedIndex = 0
        txtImpA.Text = ""
        dtpFecA.Value = Today.Date.ToShortDateString
        dtpVenA.Value = Today.Date.ToShortDateString
        txtDias.Text = ""
        txtDesA.Text = ""

        txtDoc.Text = ""
        txtImp.Text = ""
        ' Keeps the default dates inside the range that Rango_Fecha allows: today in the current
        ' year, otherwise the last day of the working year.
        If Val(modAno) = Val(Today.Year.ToString) Then
            dtpFec.Value = Today.Date.ToShortDateString
            dtpVen.Value = Today.Date.ToShortDateString
        Else
            dtpFec.Value = New Date(modAno, 12, 31)
            dtpVen.Value = New Date(modAno, 12, 31)
        End If
        ' Starts from the module exchange rate and shows four decimals, e.g. 1234.5 as
        ' "1,234.5000" in a culture that groups with commas.
        decTca = modTca
        txtTca.Text = Format(decTca, "#,##0.0000")

        cmbDias.Text = Nothing
        txtDes.Text = ""
        lblCar.Text = ""
        lblAbo.Text = ""
        lblSal.Text = ""
        lblLim.Text = ""
        lblDis.Text = ""

        strCtaAlm = ""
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
        decDeb = 0
        decHab = 0

        ErrorProv.SetError(txtPrv, "")
        ErrorProv.SetError(txtTip, "")
        ErrorProv.SetError(txtDoc, "")
        ErrorProv.SetError(txtImp, "")
        ErrorProv.SetError(txtDias, "")
        ErrorProv.SetError(txtDes, "")

        ' Makes the next Registra_EnGrid2 call add a new row.
        bolNuevoCdx = True

    End Sub

    Private Sub ActivarInactivar_controles(ByVal bolValor As Boolean)

        txtPrv.Enabled = bolValor
        txtTip.Enabled = bolValor
        txtDocA.Enabled = bolValor
        cmbNumA.Enabled = bolValor
        txtImpA.Enabled = bolValor
        dtpFecA.Enabled = bolValor
        dtpVenA.Enabled = bolValor
        txtDias.Enabled = bolValor
        txtDesA.Enabled = bolValor

        cmbNum.Enabled = bolValor
        txtImp.Enabled = bolValor
        dtpFec.Enabled = bolValor
        dtpVen.Enabled = bolValor
        cmbDias.Enabled = bolValor
        txtDes.Enabled = bolValor

        txtUuid.Enabled = bolValor

    End Sub

    ''' <summary>
    ''' Fills MsgErr positions 0 to 7, so the array must have at least eight elements.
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
    ''' Builds an SQL literal for concatenated queries: blank input gives unquoted NULL; otherwise
    ''' quotes are doubled before trimming and wrapping, so " a'b " becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            PreparaStr = "NULL"

        Else
            strValor = Replace(strValor, "'", "''")

            PreparaStr = "'" & strValor.Trim & "'"
        End If

    End Function

    ''' <summary>
    ''' The parameter counterpart of PreparaStr: blank or all-space text becomes DBNull.Value, and
    ''' anything else is passed trimmed, which suits AddWithValue.
    ''' </summary>
    Private Function PreparaParam(ByVal strValor As String) As Object

        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If

    End Function

    ''' <summary>
    ''' Shows the prompt chosen by intMensaje: 1 asks Yes/No and stores the answer in Respuesta, 2
    ''' only warns, and any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1 'Borrar
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2 'Grabar
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Builds the journal lines for the amount in txtImp, based on the nature code from Leer_Tip.
    ''' Nature "0" debits the supplier account and credits strCtaContab for the same amount. Nature
    ''' "1" debits the inventory account, debits VAT at modPiva percent and credits the supplier
    ''' with the total, e.g. 1000 with modPiva 16 gives debits 1000 and 160 and a credit of 1160.
    ''' Any other code adds no rows.
    ''' </summary>
    Private Sub Crear_PolizaContab()

        strCtaIva = modCtaIva
        strNomIva = modNomCtaIva
        bolNuevoCdx = True
        modConcContab = ""

        strCon = txtDes.Text.Trim
        ' The concept is cut to its first 150 characters before it goes into every row.
        If Len(strCon) > 150 Then
            strCon = Mid(strCon, 1, 150)
        End If
        strRef = ""
        decDif = 0

        Select Case strNatu
            Case "0"  ''Costo de venta

                ''CARGO
                strCta = strCtaPrv
                strNom = strNomPrv
                ' The text is converted to Decimal implicitly; text that cannot convert raises an
                ' exception, and this method does not catch it.
                decDeb = txtImp.Text
                decHab = 0
                Registra_EnGrid2()

                ''ABONO
                strCta = strCtaContab
                decDeb = 0
                decHab = txtImp.Text
                Registra_EnGrid2()

                decDif = 0

            Case "1"  ''IVA gasto

                ''CARGO
                strCta = modCtaCntAlm
                strNom = modNomCtaCntAlm
                decCgo = txtImp.Text
                decDeb = decCgo
                decHab = 0
                Registra_EnGrid2()

                ''CARGO
                strCta = modCtaIva
                strNom = modNomCtaIva
                ' The VAT is a percentage of the charge, so modPiva is expected as a whole
                ' percent, such as 16, not 0.16.
                decIva = decCgo * (modPiva / 100)
                decDeb = decIva
                decHab = 0
                Registra_EnGrid2()

                ''ABONO
                strCta = strCtaPrv
                strNom = strNomPrv
                decDeb = 0
                decHab = decCgo + decIva
                Registra_EnGrid2()

                decDif = 0

        End Select

    End Sub

    ''' <summary>
    ''' Appends one row to davCdx2 from the current strCta, strNom, strCon, decDeb, decHab and
    ''' strRef; EndEdit commits the new row to the view's table. The caller sets these fields before
    ''' each call, so each call produces one journal line.
    ''' </summary>
    Private Sub Registra_EnGrid2()

        If bolNuevoCdx Then

            Try
                With davCdx2.AddNew
                    .BeginEdit()
                    .Item("aCta") = strCta.Trim
                    .Item("aNom") = strNom.Trim
                    .Item("aDes") = strCon.Trim
                    .Item("aDeb") = decDeb
                    .Item("aHab") = decHab
                    .Item("aRef") = strRef.Trim
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else

            Try

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        ' Resets the flag so later calls keep adding rows unless a caller clears it first.
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Returns an empty string when the accounting database can be opened, or when its connection
    ''' is already open, and the exception message otherwise. A successful test connection is closed
    ''' and disposed straight away.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        ''------------------------------------------------------------------
        ''  Procedimiento para probar que la conexión a la BD sea exitosa
        ''------------------------------------------------------------------

        If cnnBDCnt.State <> ConnectionState.Open Then
            ''PASO 1: Establecer la cadena de conexión
            Try

                cnnBDCnt.ConnectionString = modstrcnnBDCnt

                cnnBDCnt.Open()

                PruebaConexion_BDCnt = "" ''Significa que no marcará error
            Catch ex As Exception
                PruebaConexion_BDCnt = ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            PruebaConexion_BDCnt = ""
        End If


    End Function

    ''' <summary>
    ''' Re-reads the supplier. When modStaCnx is "1", it passes only if the supplier has an
    ''' accounting account in strCtaPrv; any other modStaCnx value passes without checking.
    ''' </summary>
    Private Function ValidaCtaContab() As Boolean
        Leer_Prv()
        ErrorProv.SetError(txtPrv, "")

        If modStaCnx = "1" Then
            If Len(strCtaPrv) <> 0 Then
                ErrorProv.SetError(txtPrv, "")
                Return True

            Else
                Beep()
                ErrorProv.SetError(txtPrv, "El proveedor no tiene asignada cuenta contable")
                txtPrv.Focus()
                Return False

            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Requires a document number, flagged on txtDoc without moving focus, and a module VAT account
    ''' in modCtaIva, reported in a message box; it returns True only when both are present.
    ''' </summary>
    Private Function ValidaFactura() As Boolean
        If Len(txtDoc.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtDoc, "Debe indicar un número de factura.")
            Return False
        Else
            ErrorProv.SetError(txtDoc, "")
        End If
        If Len(modCtaIva) = 0 Then
            Dim strMsg As String
            strMsg = "No hay asignada cuenta de iva"
            Dim strTitulo As String = "Status"
            MessageBox.Show(strMsg, strTitulo, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Return True
    End Function

End Class
End Namespace
