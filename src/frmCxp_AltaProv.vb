Imports System.Data.SqlClient
Imports System.Globalization
Namespace TelveNix
''' <summary>
''' Registers suppliers (OpePrv, operations database modstrcnnBDOpe) in the style of
''' frmCxp_AltaDep: the key is looked up as it is typed, Guardar inserts or updates, Borrar deletes
''' after a confirmation, Nuevo clears, and the grid lists the table. It edits only the columns
''' the rest of the program reads: those of Leer_Prv in frmCxp_Movimientos and
''' frmCxp_MovimientosMult (RFC, name, address, colonia, city, CP, folio, CURP, DIOT types,
''' accounts, zone, credit days and limit, SAT bank and bank account) and those
''' frmCxp_ConsultarAntiguedad selects by name (telephone, fax, e-mail, group, selections). The
''' placeholder columns stay NULL. A supplier saved here can be used at once in a movement.
''' Opened by both movement screens (txtPrv menu "Alta") with New + ShowDialog; it hands nothing
''' back.
''' </summary>
Public Class frmCxp_AltaProv
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDOpe As New SqlConnection
    Dim cmdPrv As New SqlCommand
    Dim darPrv As SqlDataReader
    Dim davPrv As New DataView
    Dim strPrv As String
    Dim strDatos As String
    Dim bolExistePrv As Boolean
    ''' <summary>OpePrv_Sel as read: the flags of selections not listed in clbSel are kept.</summary>
    Dim strSelLeido As String = ""
    Dim Respuesta As DialogResult
    ''' <summary>True until Load finishes, so clearing the key while the form is built runs no lookup.</summary>
    Dim bLoad As Boolean = True
    ''' <summary>DIOT third-party types (OpePrv_Tte) and operation types (OpePrv_Top); "04" and "85" are the defaults frmCxp_Movimientos assumes.</summary>
    ReadOnly strTiposTercero() As String = {"04 - Proveedor nacional", "05 - Proveedor extranjero", "15 - Proveedor global"}
    ReadOnly strTiposOperacion() As String = {"03 - Prestación de servicios profesionales", "06 - Arrendamiento de inmuebles", "85 - Otros"}

    Private Sub frmCxp_AltaProv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        cmbTte.Items.AddRange(strTiposTercero)
        cmbTop.Items.AddRange(strTiposOperacion)
        Carga_selecciones()
        Inicializar_Campos()
        Exhibe_grid()
        bLoad = False
        Ajusta_pantalla(Me, grdPrv)
        Me.CenterToScreen()
        Exhibe_logo_sierra(Me, PicLogo)
        txtPrv.Focus()
    End Sub

    ''' <summary>
    ''' Lists the selections of OpeSel as "001 - DESCRIPCION". Selection n is flag n (1-based) of
    ''' OpePrv_Sel, the position frmCxp_ConsultarAntiguedad tests with SUBSTRING(aSel, n, 1).
    ''' </summary>
    Private Sub Carga_selecciones()
        clbSel.Items.Clear()
        Try
            Using cnn As New SqlConnection(modstrcnnBDOpe), cmd As New SqlCommand("SELECT OpeSel_Clave, OpeSel_Des FROM OpeSel ORDER BY OpeSel_Clave", cnn)
                cnn.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    While dr.Read()
                        Dim strClave As String = dr.GetValue(0).ToString.Trim
                        If Val(strClave) >= 1 And Val(strClave) <= 999 Then
                            clbSel.Items.Add(strClave & " - " & If(dr.IsDBNull(1), "", dr.GetString(1).Trim))
                        End If
                    End While
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        If bLoad Then Return
        ' The lookup starts by itself at five characters; a shorter key waits for Enter or Down.
        If Len(txtPrv.Text) <> txtPrv.MaxLength Then Return
        Proceso_clave()
    End Sub

    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        ' Pads "42" to "00042"; the new text raises TextChanged, which runs the lookup.
        Pide_clave(txtPrv, e, AddressOf Valida_clave)
    End Sub

    Private Sub Solo_digitos(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress, txtDia.KeyPress, txtBanSat.KeyPress
        Filtra_digitos(e)
    End Sub

    Private Sub txtCre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCre.KeyPress
        If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = ","c) Then e.Handled = True
    End Sub

    Private Sub txtCre_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCre.Leave
        Dim decCre As Decimal
        If Lee_importe(txtCre.Text, decCre) Then txtCre.Text = Format(decCre, "#,##0.00")
    End Sub

    Private Sub txtCiu_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCiu.Leave
        Exhibe_ciudad()
    End Sub

    Private Sub txtZon_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZon.Leave
        Exhibe_zona()
    End Sub

    Private Sub txtGpo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.Leave
        If txtGpo.Text.Trim <> "" Then txtGpo.Text = Rellena_ceros(txtGpo.Text, txtGpo.MaxLength)
        Exhibe_grupo()
    End Sub

    Private Sub txtCta_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCta.Leave
        Exhibe_cuenta(ErrorProv, txtCta, lblNomCta)
    End Sub

    Private Sub txtCt2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCt2.Leave
        Exhibe_cuenta(ErrorProv, txtCt2, lblNomCt2)
    End Sub

    ''' <summary>Enter in a field with a catalogue key shows the name behind it at once.</summary>
    Private Sub Campo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCiu.KeyDown, txtZon.KeyDown, txtGpo.KeyDown, txtCta.KeyDown, txtCt2.KeyDown
        If e.KeyCode <> Keys.Enter Then Return
        If sender Is txtCiu Then Exhibe_ciudad()
        If sender Is txtZon Then Exhibe_zona()
        If sender Is txtGpo Then txtGpo_Leave(sender, e)
        If sender Is txtCta Then Exhibe_cuenta(ErrorProv, txtCta, lblNomCta)
        If sender Is txtCt2 Then Exhibe_cuenta(ErrorProv, txtCt2, lblNomCt2)
    End Sub

    Private Sub mniConGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniConGpo.Click
        Dim frm As New frmCxp_ConsultarGrupos
        frm.ShowDialog()
        If modClaveGpo <> "" Then
            txtGpo.Text = modClaveGpo
            Exhibe_grupo()
        End If
        txtGpo.Focus()
    End Sub

    Private Sub mniConCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniConCta.Click
        Consulta_cuenta(ErrorProv, txtCta, lblNomCta)
    End Sub

    Private Sub mniConCt2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniConCt2.Click
        Consulta_cuenta(ErrorProv, txtCt2, lblNomCt2)
    End Sub

    Private Sub grdPrv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPrv.Click
        Dim strClave As String = Clave_renglon(grdPrv, davPrv, "aPrv")
        If strClave Is Nothing Then Return
        ' The key is copied after a reset, so its TextChanged reads the whole row.
        Inicializar_Campos()
        txtPrv.Text = Rellena_ceros(strClave, txtPrv.MaxLength)
    End Sub

    ''' <summary>Reads the typed supplier and opens the fields for editing.</summary>
    Private Sub Proceso_clave()
        If Not Valida_clave() Then Return
        Leer_Proveedor()
        BorrarToolStripButton.Enabled = bolExistePrv
        ' The key stays locked while the other fields are edited, until Nuevo or a save.
        txtPrv.Enabled = False
        ActivarInactivar_campos(True)
        txtNom.Focus()
    End Sub

    ''' <summary>An empty or zero key gives the form's message and returns False.</summary>
    Private Function Valida_clave() As Boolean
        Return modAltas.Valida_clave(txtPrv, "El número de proveedor debe ser > 0")
    End Function

    ''' <summary>SELECT * of the supplier in txtPrv into the fields; bolExistePrv says whether Guardar updates.</summary>
    Private Sub Leer_Proveedor()
        bolExistePrv = False
        Limpia_campos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve"
            cmdPrv = New SqlCommand(strPrv, cnnBDOpe)
            cmdPrv.Parameters.AddWithValue("@Cve", txtPrv.Text.Trim)
            darPrv = cmdPrv.ExecuteReader
            If darPrv.Read Then
                txtRfc.Text = Campo(darPrv, "OpePrv_Rfc")
                txtNom.Text = Campo(darPrv, "OpePrv_Nom")
                txtDom.Text = Campo(darPrv, "OpePrv_Dom")
                txtCol.Text = Campo(darPrv, "OpePrv_Col")
                txtCiu.Text = Campo(darPrv, "OpePrv_Ciu")
                txtCp.Text = Campo(darPrv, "OpePrv_Cp")
                txtTel.Text = Campo(darPrv, "OpePrv_Tel")
                txtFax.Text = Campo(darPrv, "OpePrv_Fax")
                txtEma.Text = Campo(darPrv, "OpePrv_Ema")
                txtFol.Text = Campo(darPrv, "OpePrv_Fol")
                txtCur.Text = Campo(darPrv, "OpePrv_Cur")
                txtGpo.Text = Campo(darPrv, "OpePrv_Gpo")
                strSelLeido = Campo(darPrv, "OpePrv_Sel")
                Selecciona_tipo(cmbTte, Campo(darPrv, "OpePrv_Tte"))
                Selecciona_tipo(cmbTop, Campo(darPrv, "OpePrv_Top"))
                txtCta.Text = Campo(darPrv, "OpePrv_Cta")
                lblNomCta.Text = Campo(darPrv, "OpePrv_CtaNom")
                txtCt2.Text = Campo(darPrv, "OpePrv_Ct2")
                lblNomCt2.Text = Campo(darPrv, "OpePrv_Ct2Nom")
                txtZon.Text = Campo(darPrv, "OpePrv_Zon")
                txtDia.Text = Campo(darPrv, "OpePrv_Dia")
                If Not darPrv.IsDBNull(darPrv.GetOrdinal("OpePrv_Cre")) Then
                    txtCre.Text = Format(darPrv.GetDecimal(darPrv.GetOrdinal("OpePrv_Cre")), "#,##0.00")
                End If
                txtBanSat.Text = Campo(darPrv, "OpePrv_BanSat")
                txtCtaBan.Text = Campo(darPrv, "OpePrv_CtaBan")
                bolExistePrv = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If darPrv IsNot Nothing Then darPrv.Close()
            cmdPrv.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        If bolExistePrv Then
            Marca_selecciones()
            Exhibe_ciudad()
            Exhibe_zona()
            Exhibe_grupo()
        End If
    End Sub

    ''' <summary>Selects the item of cmbTipo that starts with strClave; an unlisted code is added.</summary>
    Private Sub Selecciona_tipo(ByVal cmbTipo As ComboBox, ByVal strClave As String)
        If strClave = "" Then Return
        For intI As Integer = 0 To cmbTipo.Items.Count - 1
            If Clave_de(cmbTipo.Items(intI).ToString) = strClave Then
                cmbTipo.SelectedIndex = intI
                Return
            End If
        Next
        cmbTipo.SelectedIndex = cmbTipo.Items.Add(strClave)
    End Sub

    ''' <summary>The code of an item "04 - Proveedor nacional": the text before " - ".</summary>
    Private Function Clave_de(ByVal strItem As String) As String
        Dim intPos As Integer = InStr(strItem, " - ")
        If intPos = 0 Then Return strItem.Trim
        Return Mid(strItem, 1, intPos - 1).Trim
    End Function

    Private Sub Marca_selecciones()
        For intI As Integer = 0 To clbSel.Items.Count - 1
            Dim intPos As Integer = CInt(Val(Clave_de(clbSel.Items(intI).ToString)))
            clbSel.SetItemChecked(intI, Mid(strSelLeido, intPos, 1) = "1")
        Next
    End Sub

    ''' <summary>
    ''' The selection vector to store: the one read, with the flag of each listed selection set
    ''' to "1" (ticked) or "0". Nothing read and nothing ticked gives "" (NULL).
    ''' </summary>
    Private Function Vector_selecciones() As String
        Dim chrSel() As Char = strSelLeido.ToCharArray
        Dim bolMarcada As Boolean = strSelLeido.Contains("1")
        For intI As Integer = 0 To clbSel.Items.Count - 1
            Dim intPos As Integer = CInt(Val(Clave_de(clbSel.Items(intI).ToString)))
            If chrSel.Length < intPos Then
                Dim intAnt As Integer = chrSel.Length
                ReDim Preserve chrSel(intPos - 1)
                For intJ As Integer = intAnt To intPos - 1
                    chrSel(intJ) = "0"c
                Next
            End If
            chrSel(intPos - 1) = If(clbSel.GetItemChecked(intI), "1"c, "0"c)
            If clbSel.GetItemChecked(intI) Then bolMarcada = True
        Next
        If strSelLeido = "" And Not bolMarcada Then Return ""
        Return New String(chrSel)
    End Function

    ''' <summary>Lists the suppliers (aPrv, aNom, aRfc) in grdPrv; count in lblReg.</summary>
    Private Sub Exhibe_grid()
        strPrv = "SELECT OpePrv_Cve AS aPrv, OpePrv_Nom AS aNom, OpePrv_Rfc AS aRfc FROM OpePrv ORDER BY OpePrv_Cve"
        Exhibe_tabla(modstrcnnBDOpe, strPrv, "tabPrv", davPrv, grdPrv, lblReg)
    End Sub

    ''' <summary>Reads one row of a catalogue by its key; Nothing when it doesn't exist.</summary>
    Private Function Leer_catalogo(ByVal strSql As String, ByVal strClave As String) As Object()
        Using cnn As New SqlConnection(modstrcnnBDOpe), cmd As New SqlCommand(strSql, cnn)
            cmd.Parameters.AddWithValue("@Cve", strClave)
            cnn.Open()
            Using dr As SqlDataReader = cmd.ExecuteReader()
                If Not dr.Read() Then Return Nothing
                Dim objFila(dr.FieldCount - 1) As Object
                dr.GetValues(objFila)
                Return objFila
            End Using
        End Using
    End Function

    Private Function Texto(ByVal obj As Object) As String
        If obj Is Nothing OrElse IsDBNull(obj) Then Return ""
        Return obj.ToString.Trim
    End Function

    ''' <summary>City and state of OpeCiu (ordinals 1 and 2) in lblCiu, or "No existe la clave de ciudad".</summary>
    Private Function Exhibe_ciudad() As Boolean
        lblCiu.Text = ""
        ErrorProv.SetError(txtCiu, "")
        If txtCiu.Text.Trim = "" Then Return True
        Try
            Dim objFila() As Object = Leer_catalogo("SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @Cve", txtCiu.Text.Trim)
            If objFila Is Nothing Then
                ErrorProv.SetError(txtCiu, "No existe la clave de ciudad")
                Return False
            End If
            lblCiu.Text = Texto(objFila(1)) & ", " & Texto(objFila(2))
        Catch ex As Exception
            ErrorProv.SetError(txtCiu, ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Zone name (OpeZon ordinal 1) in lblZon and the VAT rate of its table (OpeZon ordinal 4 →
    ''' OpeIva ordinal 1) in lblIva: the rate frmCxp_Movimientos applies to the supplier.
    ''' </summary>
    Private Function Exhibe_zona() As Boolean
        lblZon.Text = ""
        lblIva.Text = ""
        ErrorProv.SetError(txtZon, "")
        If txtZon.Text.Trim = "" Then Return True
        Try
            Dim objFila() As Object = Leer_catalogo("SELECT * FROM OpeZon WHERE OpeZon_Cve = @Cve", txtZon.Text.Trim)
            If objFila Is Nothing Then
                ErrorProv.SetError(txtZon, "No existe la zona")
                Return False
            End If
            lblZon.Text = Texto(objFila(1))
            If Texto(objFila(4)) <> "" Then
                Dim objIva() As Object = Leer_catalogo("SELECT * FROM OpeIva WHERE OpeIva_Clave = @Cve", Texto(objFila(4)))
                If objIva IsNot Nothing AndAlso Not IsDBNull(objIva(1)) Then lblIva.Text = Format(CDec(objIva(1)), "#0.0000")
            End If
        Catch ex As Exception
            ErrorProv.SetError(txtZon, ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>Group name (OpeGpo ordinal 1) in lblGpo, or "No existe el grupo".</summary>
    Private Function Exhibe_grupo() As Boolean
        lblGpo.Text = ""
        ErrorProv.SetError(txtGpo, "")
        If txtGpo.Text.Trim = "" Then Return True
        Try
            Dim objFila() As Object = Leer_catalogo("SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Cve", txtGpo.Text.Trim)
            If objFila Is Nothing Then
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                Return False
            End If
            lblGpo.Text = Texto(objFila(1))
        Catch ex As Exception
            ErrorProv.SetError(txtGpo, ex.Message)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>An amount typed with or without thousands commas; blank is 0.</summary>
    Private Function Lee_importe(ByVal strValor As String, ByRef decValor As Decimal) As Boolean
        strValor = strValor.Replace(",", "").Trim
        If strValor = "" Then
            decValor = 0
            Return True
        End If
        Return Decimal.TryParse(strValor, NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, decValor)
    End Function

    ''' <summary>Checks every field and marks each wrong one; True when all can be saved.</summary>
    Private Function ValidaCampos() As Boolean
        Dim bolValido As Boolean = True
        For Each ctl As Control In New Control() {txtNom, txtRfc, txtCur, txtCre, txtBanSat}
            ErrorProv.SetError(ctl, "")
        Next
        If txtNom.Text.Trim = "" Then
            ErrorProv.SetError(txtNom, "Este campo requiere información")
            bolValido = False
        End If
        If Len(txtRfc.Text.Trim) <> 12 And Len(txtRfc.Text.Trim) <> 13 Then
            ErrorProv.SetError(txtRfc, "El R.F.C. debe tener 12 ó 13 caracteres")
            bolValido = False
        End If
        If txtCur.Text.Trim <> "" And Len(txtCur.Text.Trim) <> 18 Then
            ErrorProv.SetError(txtCur, "La C.U.R.P. debe tener 18 caracteres")
            bolValido = False
        End If
        Dim decCre As Decimal
        If Not Lee_importe(txtCre.Text, decCre) Then
            ErrorProv.SetError(txtCre, "Sólo números")
            bolValido = False
        End If
        If txtBanSat.Text.Trim <> "" And Len(txtBanSat.Text.Trim) <> 3 Then
            ErrorProv.SetError(txtBanSat, "La clave SAT del banco debe tener 3 dígitos")
            bolValido = False
        End If
        If Not Exhibe_ciudad() Then bolValido = False
        If Not Exhibe_zona() Then bolValido = False
        If Not Exhibe_grupo() Then bolValido = False
        If Not Exhibe_cuenta(ErrorProv, txtCta, lblNomCta) Then bolValido = False
        If Not Exhibe_cuenta(ErrorProv, txtCt2, lblNomCt2) Then bolValido = False
        If Not bolValido Then Beep()
        Return bolValido
    End Function

    ''' <summary>
    ''' Inserts or updates the supplier in txtPrv. Existence is read again here, so a key typed
    ''' without Enter is saved correctly too. Returns True when the row was written.
    ''' </summary>
    Private Function Proceso_grabar() As Boolean
        txtPrv.Text = Rellena_ceros(txtPrv.Text, txtPrv.MaxLength)
        If Not Valida_clave() Then Return False
        If txtGpo.Text.Trim <> "" Then txtGpo.Text = Rellena_ceros(txtGpo.Text, txtGpo.MaxLength)
        If Not ValidaCampos() Then Return False
        Dim strClave As String = txtPrv.Text
        Dim bolExiste As Boolean
        Try
            bolExiste = Cuenta_registros(modstrcnnBDOpe, "SELECT COUNT(*) FROM OpePrv WHERE OpePrv_Cve = @Cve", "@Cve", strClave) > 0
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Dim decCre As Decimal
        Lee_importe(txtCre.Text, decCre)
        Dim prmDia As New SqlParameter("@Dia", SqlDbType.Int)
        prmDia.Value = CInt(Val(txtDia.Text))
        Dim prmCre As New SqlParameter("@Cre", SqlDbType.Decimal)
        prmCre.Precision = 18
        prmCre.Scale = 2
        prmCre.Value = decCre
        If bolExiste Then
            strDatos = "UPDATE OpePrv SET OpePrv_Rfc = @Rfc, OpePrv_Nom = @Nom, OpePrv_Dom = @Dom, OpePrv_Col = @Col, " & _
                       "OpePrv_Ciu = @Ciu, OpePrv_Cp = @Cp, OpePrv_Tel = @Tel, OpePrv_Fax = @Fax, OpePrv_Ema = @Ema, " & _
                       "OpePrv_Fol = @Fol, OpePrv_Cur = @Cur, OpePrv_Gpo = @Gpo, OpePrv_Sel = @Sel, OpePrv_Tte = @Tte, " & _
                       "OpePrv_Top = @Top, OpePrv_Cta = @Cta, OpePrv_CtaNom = @CtaNom, OpePrv_Ct2 = @Ct2, " & _
                       "OpePrv_Ct2Nom = @Ct2Nom, OpePrv_Zon = @Zon, OpePrv_Dia = @Dia, OpePrv_Cre = @Cre, " & _
                       "OpePrv_BanSat = @BanSat, OpePrv_CtaBan = @CtaBan WHERE OpePrv_Cve = @Cve"
            strTipo = "M"
            strActividad = "Modificación proveedor: " & strClave & " " & txtNom.Text.Trim & " " & txtRfc.Text.Trim
        Else
            strDatos = "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom, OpePrv_Dom, OpePrv_Col, OpePrv_Ciu, " & _
                       "OpePrv_Cp, OpePrv_Tel, OpePrv_Fax, OpePrv_Ema, OpePrv_Fol, OpePrv_Cur, OpePrv_Gpo, OpePrv_Sel, " & _
                       "OpePrv_Tte, OpePrv_Top, OpePrv_Cta, OpePrv_CtaNom, OpePrv_Ct2, OpePrv_Ct2Nom, OpePrv_Zon, " & _
                       "OpePrv_Dia, OpePrv_Cre, OpePrv_BanSat, OpePrv_CtaBan) VALUES (@Cve, @Rfc, @Nom, @Dom, @Col, @Ciu, " & _
                       "@Cp, @Tel, @Fax, @Ema, @Fol, @Cur, @Gpo, @Sel, @Tte, @Top, @Cta, @CtaNom, @Ct2, @Ct2Nom, @Zon, " & _
                       "@Dia, @Cre, @BanSat, @CtaBan)"
            strTipo = "A"
            strActividad = "Alta proveedor: " & strClave & " " & txtNom.Text.Trim & " " & txtRfc.Text.Trim
        End If
        If Not Actualiza_datos(modstrcnnBDOpe, strDatos, New SqlParameter("@Cve", strClave), _
                               New SqlParameter("@Rfc", PreparaParam(txtRfc.Text)), _
                               New SqlParameter("@Nom", PreparaParam(txtNom.Text)), _
                               New SqlParameter("@Dom", PreparaParam(txtDom.Text)), _
                               New SqlParameter("@Col", PreparaParam(txtCol.Text)), _
                               New SqlParameter("@Ciu", PreparaParam(txtCiu.Text)), _
                               New SqlParameter("@Cp", PreparaParam(txtCp.Text)), _
                               New SqlParameter("@Tel", PreparaParam(txtTel.Text)), _
                               New SqlParameter("@Fax", PreparaParam(txtFax.Text)), _
                               New SqlParameter("@Ema", PreparaParam(txtEma.Text)), _
                               New SqlParameter("@Fol", PreparaParam(txtFol.Text)), _
                               New SqlParameter("@Cur", PreparaParam(txtCur.Text)), _
                               New SqlParameter("@Gpo", PreparaParam(txtGpo.Text)), _
                               New SqlParameter("@Sel", PreparaParam(Vector_selecciones())), _
                               New SqlParameter("@Tte", PreparaParam(Clave_de(cmbTte.Text))), _
                               New SqlParameter("@Top", PreparaParam(Clave_de(cmbTop.Text))), _
                               New SqlParameter("@Cta", PreparaParam(txtCta.Text)), _
                               New SqlParameter("@CtaNom", PreparaParam(lblNomCta.Text)), _
                               New SqlParameter("@Ct2", PreparaParam(txtCt2.Text)), _
                               New SqlParameter("@Ct2Nom", PreparaParam(lblNomCt2.Text)), _
                               New SqlParameter("@Zon", PreparaParam(txtZon.Text)), _
                               prmDia, prmCre, _
                               New SqlParameter("@BanSat", PreparaParam(txtBanSat.Text)), _
                               New SqlParameter("@CtaBan", PreparaParam(txtCtaBan.Text))) Then
            Return False
        End If
        Registra_seguridad()
        Beep()
        Return True
    End Function

    ''' <summary>
    ''' Deletes the supplier after a confirmation.
    ''' </summary>
    Private Sub Proceso_borrar()
        txtPrv.Text = Rellena_ceros(txtPrv.Text, txtPrv.MaxLength)
        If Not Valida_clave() Then Return
        Dim strClave As String = txtPrv.Text
        Try
            If Cuenta_registros(modstrcnnBDOpe, "SELECT COUNT(*) FROM OpePrv WHERE OpePrv_Cve = @Cve", "@Cve", strClave) = 0 Then
                MessageBox.Show("El proveedor no existe", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        Beep()
        ' The second button (No) is the default, so pressing Enter does not delete.
        Respuesta = MessageBox.Show("¿ Desea borrar el proveedor " & strClave & " " & txtNom.Text.Trim & " ?" & Chr(13) & Chr(13) & "Confirmar...", _
                                    "Borrar proveedor...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta <> DialogResult.Yes Then Return
        strDatos = "DELETE FROM OpePrv WHERE OpePrv_Cve = @Cve"
        If Not Actualiza_datos(modstrcnnBDOpe, strDatos, New SqlParameter("@Cve", strClave)) Then Return
        strTipo = "B"
        strActividad = "Baja proveedor: " & strClave & " " & txtNom.Text.Trim
        Registra_seguridad()
        Beep()
        Inicializar_Campos()
        Exhibe_grid()
    End Sub

    Private Function Campos_edicion() As Control()
        Return New Control() {txtNom, txtDom, txtCol, txtCp, txtCiu, txtZon, txtTel, txtFax, txtEma, txtFol, txtRfc, txtCur, _
                              txtGpo, txtDia, txtCre, cmbTte, cmbTop, txtBanSat, txtCtaBan, txtCta, txtCt2, clbSel}
    End Function

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        Habilita_controles(bolValor, Campos_edicion())
    End Sub

    ''' <summary>Empties every field but the key; the DIOT types go back to "04" and "85".</summary>
    Private Sub Limpia_campos()
        For Each ctl As Control In Campos_edicion()
            If TypeOf ctl Is TextBox Then ctl.Text = ""
            ErrorProv.SetError(ctl, "")
        Next
        For Each lbl As Label In New Label() {lblCiu, lblZon, lblIva, lblGpo, lblNomCta, lblNomCt2}
            lbl.Text = ""
        Next
        cmbTte.SelectedIndex = 0
        cmbTop.SelectedIndex = 2
        strSelLeido = ""
        For intI As Integer = 0 To clbSel.Items.Count - 1
            clbSel.SetItemChecked(intI, False)
        Next
    End Sub

    ''' <summary>Back to key entry: fields cleared and locked, Borrar disabled.</summary>
    Private Sub Inicializar_Campos()
        txtPrv.Text = ""
        Limpia_campos()
        bolExistePrv = False
        txtPrv.Enabled = True
        ActivarInactivar_campos(False)
        BorrarToolStripButton.Enabled = False
        txtPrv.Focus()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_Campos()
        Exhibe_grid()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        If Proceso_grabar() Then
            Inicializar_Campos()
            Exhibe_grid()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Proceso_borrar()
        Cursor.Current = Cursors.Default
    End Sub
End Class
End Namespace
