Imports System.Data.SqlClient
Imports System.IO

Namespace TelveNix
Partial Public Class frmCxp_ManParametros

#Region "Declaraciones"

    ' The seven tax accounts, in the order of cmbCtaCnt (index 0-6) and of lblCta0-6/lblDes0-6:
    ' Iva acreditable (compras), Iva trasladado, Iva acreditable (gastos), Iva retenido,
    ' Isr retenido, Ieps acreditable, Ieps trasladado. They are changed here and written by Guardar.
    Private strCtaImp(6) As String
    Private strNomImp(6) As String
    ' CxpPrm columns of each account and of its name, in the same order.
    Private ReadOnly strColCtaImp() As String = {"CtaIva", "CtaIva2", "CtaIvaGto", "CtaIvaRet", "CtaIsrRet", "CtaIepsAcr", "CtaIepsTra"}
    Private ReadOnly strColNomImp() As String = {"NomIva", "NomIva2", "NomIvaGto", "NomIvaRet", "NomIsrRet", "NomIepsAcr", "NomIepsTra"}
    ' True while the code itself fills txtCc1-4, so that their handlers do not look anything up.
    Private bolSinEventos As Boolean

#End Region

#Region "Eventos"

    ''' <summary>
    ''' Writes every parameter of the screen into the CxpPrm row '0001', then reloads the globals
    ''' from that row (modInicio.Leer_Parametros) so that the other screens follow at once.
    ''' Group, selection, bank, voucher types and warehouse are checked first, with the same
    ''' messages as when they are typed.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        If Not Valida_Campos() Then Exit Sub

        Try
            Grabar_Parametros()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End Try

        ' The globals come back from the row just written, the same way the start loads them.
        modInicio.Leer_Parametros()
        If modAlm = "" Then
            modNomAlm = ""
        Else
            modNomAlm = lblAlm.Text.Trim
        End If
        ' Option 1 (manual switch of the accounting link) may have changed.
        Conexion_a_Contabilidad()

        strTipo = "M"
        strActividad = "Modificación: Parámetros."
        Try
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        Beep()
        txtDig.Focus()
    End Sub

    ''' <summary>
    ''' Opens the screen that assigns ledger accounts to expenses. Option 26 ("Departamentos de
    ''' tabla") decides, as it does everywhere else: "1" = departments (CxpDep/CxpDepCta,
    ''' frmCxp_AsigCtaCnt), otherwise locations (the CntCat_Cen flags, frmCxp_CatCtaDesMay2 in its
    ''' assignment mode mStaGto = 0). The stored option is used, not the unsaved checkbox, so that
    ''' the screen opened and the Altas button inside it agree.
    ''' </summary>
    Private Sub AsignarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AsignarToolStripButton.Click
        mStaGto = 0
        mGto = 0
        If Mid(modVecCxp, 26, 1) = "1" Then
            Dim ofrmAsig As New frmCxp_AsigCtaCnt
            ofrmAsig.ShowDialog()
        Else
            Dim ofrmCat As New frmCxp_CatCtaDesMay2
            ofrmCat.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Delete (option 5) and cancel (option 6) of the accounting voucher exclude each other, and
    ''' one of them is always chosen: frmCxp_ManBorCdx and frmCxp_ManModCdx cancel when option 6
    ''' is "1" and then delete when option 5 is "1", and ManBorCdx tells the user "será cancelada"
    ''' whenever option 5 is not "1".
    ''' </summary>
    Private Sub chkBorPol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBorPol.CheckedChanged
        chkCancPol.Checked = Not chkBorPol.Checked
    End Sub
    Private Sub chkCancPol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCancPol.CheckedChanged
        chkBorPol.Checked = Not chkCancPol.Checked
    End Sub

    ' CheckBox1 carries the same caption and tooltip as chkFiltro (option 30); the two show the
    ' same option.
    Private Sub chkFiltro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFiltro.CheckedChanged
        CheckBox1.Checked = chkFiltro.Checked
    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        chkFiltro.Checked = CheckBox1.Checked
    End Sub

    Private Sub chkLicAlt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLicAlt.CheckedChanged
        lblLicAlt.Visible = chkLicAlt.Checked
        txtLicAlt.Visible = chkLicAlt.Checked
    End Sub

    ''' <summary>Shows which tax account the segments now edit; the segments start empty.</summary>
    Private Sub cmbCtaCnt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCtaCnt.SelectedIndexChanged
        If cmbCtaCnt.SelectedIndex < 0 Then Exit Sub
        ' "1  Iva acreditable (Compras)" → "Iva acreditable (Compras)"
        Label7.Text = Mid(cmbCtaCnt.Text, 4).Trim
        Limpiar_Segmentos()
    End Sub

    ''' <summary>Clears the tax account chosen in cmbCtaCnt.</summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        Asigna_CtaImp("", "")
        Limpiar_Segmentos()
        txtCc1.Focus()
    End Sub

    ''' <summary>The account picker (whole chart, mGto = 0) for the tax account chosen in cmbCtaCnt.</summary>
    Private Sub mnuConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCatCta.Click
        mGto = 0
        modClaveCnt = ""
        modNomCta = ""
        Dim ofrmCat As New frmCxp_CatCtaDesMay
        ofrmCat.ShowDialog()
        If modClaveCnt Is Nothing OrElse modClaveCnt.Trim = "" Then
            txtCc1.Focus()
            Exit Sub
        End If
        ' The key is 4, 9, 14 or 19 characters: segments at 1, 6, 11 and 16.
        bolSinEventos = True
        txtCc1.Text = Mid(modClaveCnt, 1, 4)
        txtCc2.Text = Mid(modClaveCnt, 6, 4)
        txtCc3.Text = Mid(modClaveCnt, 11, 4)
        txtCc4.Text = Mid(modClaveCnt, 16, 4)
        bolSinEventos = False
        For intSeg As Integer = 1 To 4
            ErrorProv.SetError(Segmento(intSeg), "")
        Next
        lblDesc.Text = modNomCta.Trim
        Asigna_CtaImp(modClaveCnt.Trim, modNomCta.Trim)
        cmbCtaCnt.Focus()
    End Sub

    ' Ledger-account segments: four boxes of four digits. A full segment looks up the account of
    ' that level in CntCat, shows its name and, when it exists, makes it the tax account chosen
    ' in cmbCtaCnt; focus then moves to the next segment.
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        Proceso_Segmento(1)
    End Sub
    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        Proceso_Segmento(2)
    End Sub
    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        Proceso_Segmento(3)
    End Sub
    Private Sub txtCc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        Proceso_Segmento(4)
    End Sub
    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        Tecla_Segmento(1, e)
    End Sub
    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        Tecla_Segmento(2, e)
    End Sub
    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        Tecla_Segmento(3, e)
    End Sub
    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        Tecla_Segmento(4, e)
    End Sub
    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        Solo_Digitos(e)
    End Sub
    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        Solo_Digitos(e)
    End Sub
    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        Solo_Digitos(e)
    End Sub
    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        Solo_Digitos(e)
    End Sub
    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc1.Focus()
        End If
    End Sub
    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc2.Focus()
        End If
    End Sub
    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCc3.Focus()
        End If
    End Sub

#End Region

#Region "Funciones y procedimientos"

    ''' <summary>
    ''' Tests the accounting database and sets staCnx ("1" = vouchers can be made), modIntCnx,
    ''' mIntCnt, modStaCnx, lblMsgBD, lblBDCnt and the tooltips, as frmCxp_ManBorCdx does: the
    ''' connection test, then the audited month of CntPrm, then the manual switch (option 1).
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        If PruebaConexion_BDCnt("", "", "") <> "" Then
            lblMsgBD.ForeColor = System.Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Inactivada.  " & Chr(13) & modstrBDCnt)
            staCnx = "0"
            modIntCnx = 0
            mIntCnt = 0
            lblBDCnt.ForeColor = System.Drawing.Color.Red
        Else
            lblMsgBD.ForeColor = System.Drawing.Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Activada.  " & Chr(13) & modstrBDCnt)
            staCnx = "1"
            modIntCnx = 1
            mIntCnt = 1
            lblBDCnt.ForeColor = System.Drawing.Color.Green
            ' Loads modVecAud, read just below.
            Leer_ParametrosCnt()
            ' One character per month; "1" at the operating month = audited month.
            If Val(modMesOpe) >= 1 AndAlso Mid(modVecAud, CInt(Val(modMesOpe)), 1) = "1" Then
                lblMsgBD.ForeColor = System.Drawing.Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Si hay conexión a la Base de Datos, " & Chr(13) & "pero no se permiten movimientos porque" & Chr(13) & "el mes contable está auditado.")
                staCnx = "0"
            End If
        End If
        ' The manual switch is checked last, so it overrides both states above.
        If Mid(modVecCxp, 1, 1) = "0" Then
            lblMsgBD.ForeColor = System.Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Inactivada.  " & Chr(13) & modstrBDCnt)
            staCnx = "0"
            modIntCnx = 0
            mIntCnt = 0
            lblBDCnt.ForeColor = System.Drawing.Color.Red
        End If
        modStaCnx = staCnx
    End Sub

    ''' <summary>Returns "" when the accounting database opens, otherwise the error text.</summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            Return ""
        Catch ex As Exception
            Return ex.Message
        Finally
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Function

    ''' <summary>The audited-months vector (CntPrm ordinal 2) into modVecAud.</summary>
    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = @Cve"
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            cmdCnt.Parameters.AddWithValue("@Cve", strClaveCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.Read() Then
                Try
                    modVecAud = darCnt.GetString(2)
                    bolExisteRegistro = True
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            If darCnt IsNot Nothing Then darCnt.Close()
            cmdCnt.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The globals (loaded from CxpPrm '0001' by Leer_Parametros) into the controls. The
    ''' statement and receipt formats have no global and are read from the row here. Texts are
    ''' set with the TextChanged handlers detached, so that a stored value is shown as it is
    ''' (nothing is cleared and focus does not jump); the descriptions are looked up, and a code
    ''' that no longer exists is marked with the form's message.
    ''' </summary>
    Private Sub Exhibe_parametros()
        Eventos_Texto(False)
        Try
            txtDig.Text = Format(modintDigDoc, "00")
            txtTca.Text = Format(modTca, "#,##0.0000")
            txtIva.Text = Format(modPiva, "##0.0000")
            txtGpo.Text = Nz(modstrGpo)
            txtSel.Text = Nz(modstrSel)
            Leer_Formatos()
            txtBan.Text = Nz(modBanco)
            txtPolCar.Text = Nz(modPolCar)
            txtPolAbo.Text = Nz(modPolAbo)
            txtAlm.Text = Nz(modAlm)
        Finally
            Eventos_Texto(True)
        End Try

        lblGpo.Text = ""
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Busca_Gpo()
            If Not bolExisteGpo Then ErrorProv.SetError(txtGpo, "No existe el grupo")
        End If
        lblSel.Text = ""
        If Len(txtSel.Text) = txtSel.MaxLength Then
            Busca_Sel()
            If Not bolExisteSel Then ErrorProv.SetError(txtSel, "No existe la selección")
        End If
        PicLogoBanco.Image = Nothing
        If Len(txtBan.Text) = txtBan.MaxLength Then
            Leer_Banco()
            If Not bolExisteBan Then ErrorProv.SetError(txtBan, "No existe el Banco")
        End If
        lblPolCar.Text = ""
        lblPolAbo.Text = ""
        If staCnx = "1" Then
            If Len(txtPolCar.Text) = txtPolCar.MaxLength Then
                strTipoPol = txtPolCar.Text
                Leer_TipPol()
                lblPolCar.Text = strNomTipoPol
                If Not bolExisteTipPol Then ErrorProv.SetError(txtPolCar, "No existe el tipo de póliza")
            End If
            If Len(txtPolAbo.Text) = txtPolAbo.MaxLength Then
                strTipoPol = txtPolAbo.Text
                Leer_TipPol()
                lblPolAbo.Text = strNomTipoPol
                If Not bolExisteTipPol Then ErrorProv.SetError(txtPolAbo, "No existe el tipo de póliza")
            End If
        End If
        lblAlm.Text = ""
        If Len(txtAlm.Text) = txtAlm.MaxLength Then
            Leer_Almacen()
        End If

        ' Balance filter of the query screens (modintSigno, moddecImp).
        If modintSigno >= 0 And modintSigno < cmbSigno.Items.Count Then
            cmbSigno.SelectedIndex = modintSigno
        Else
            cmbSigno.SelectedIndex = 0
        End If
        txtImp.Text = Format(moddecImp, "#,##0.00")

        chkLicAlt.Checked = (Nz(modClaveLicenciaAlt).Trim <> "")

        Exhibe_opciones()

        strCtaImp(0) = Nz(modCtaIva) : strNomImp(0) = Nz(modNomCtaIva)
        strCtaImp(1) = Nz(modCtaIva2) : strNomImp(1) = Nz(modNomCtaIva2)
        strCtaImp(2) = Nz(modCtaCnt5) : strNomImp(2) = Nz(modNomCtaCnt5)
        strCtaImp(3) = Nz(modCtaCnt3) : strNomImp(3) = Nz(modNomCtaCnt3)
        strCtaImp(4) = Nz(modCtaCnt4) : strNomImp(4) = Nz(modNomCtaCnt4)
        strCtaImp(5) = Nz(modCtaCntIepsAcr) : strNomImp(5) = Nz(modNomCtaCntIepsAcr)
        strCtaImp(6) = Nz(modCtaCntIepsTra) : strNomImp(6) = Nz(modNomCtaCntIepsTra)
        For intCta As Integer = 0 To 6
            Etiqueta_Cta(intCta).Text = strCtaImp(intCta).Trim
            Etiqueta_Des(intCta).Text = strNomImp(intCta).Trim
        Next
    End Sub

    ''' <summary>
    ''' modVecCxp (1-based positions) into the option controls. Positions without a control here
    ''' (13, 17, 31-100) are kept as they are by Vector_opciones.
    ''' </summary>
    Private Sub Exhibe_opciones()
        chkIntCnt.Checked = Opcion(1)
        chkExhEdoCta.Checked = Opcion(2)
        If Opcion(3) Then
            rad1.Checked = True
        Else
            rad2.Checked = True
        End If
        chkExhRec.Checked = Opcion(4)
        ' Cancel first, then delete: a stored "11" ends as delete, which is what the readers do
        ' (delete wins); a stored "00" ends as cancel, which is what frmCxp_ManBorCdx announces.
        chkCancPol.Checked = Opcion(6)
        chkBorPol.Checked = Opcion(5)
        If Not chkBorPol.Checked And Not chkCancPol.Checked Then chkCancPol.Checked = True
        chkNoBorDocPag.Checked = Opcion(7)
        chkAplIva.Checked = Opcion(8)
        chkPagCom.Checked = Opcion(9)
        chkImpPol.Checked = Opcion(10)
        chkImpRec.Checked = Opcion(11)
        chkPagMay.Checked = Opcion(12)
        chkLey.Checked = Opcion(14)
        chkDiot.Checked = Opcion(15)
        chkNoCalc.Checked = Opcion(16)
        chkFecVenc.Checked = Opcion(18)
        chkNoValFolFis.Checked = Opcion(19)
        chkImpCom.Checked = Opcion(20)
        chkHabIva.Checked = Opcion(21)
        chkExhDep.Checked = Opcion(22)
        chkHabFecFut.Checked = Opcion(23)
        chkValPreAnu.Checked = Opcion(24)
        chkResIva.Checked = Opcion(25)
        chkDep.Checked = Opcion(26)
        chkIvaIsr.Checked = Opcion(27)
        chkPro.Checked = Opcion(28)
        chkValPreMes.Checked = Opcion(29)
        chkFiltro.Checked = Opcion(30)
    End Sub

    Private Function Opcion(ByVal intPos As Integer) As Boolean
        Return Mid(Nz(modVecCxp), intPos, 1) = "1"
    End Function

    ''' <summary>
    ''' The option vector to store: the current modVecCxp, padded with "0" to 100, with the
    ''' positions of this screen's controls overwritten.
    ''' </summary>
    Private Function Vector_opciones() As String
        Dim strVec As String = Nz(modVecCxp)
        If Len(strVec) < 100 Then strVec = strVec & StrDup(100 - Len(strVec), "0")
        strVec = Mid(strVec, 1, 100)
        Dim chrVec() As Char = strVec.ToCharArray()
        Dim Pon = Sub(ByVal intPos As Integer, ByVal bolValor As Boolean) chrVec(intPos - 1) = If(bolValor, "1"c, "0"c)
        Pon(1, chkIntCnt.Checked)
        Pon(2, chkExhEdoCta.Checked)
        Pon(3, rad1.Checked)
        Pon(4, chkExhRec.Checked)
        Pon(5, chkBorPol.Checked)
        Pon(6, chkCancPol.Checked)
        Pon(7, chkNoBorDocPag.Checked)
        Pon(8, chkAplIva.Checked)
        Pon(9, chkPagCom.Checked)
        Pon(10, chkImpPol.Checked)
        Pon(11, chkImpRec.Checked)
        Pon(12, chkPagMay.Checked)
        Pon(14, chkLey.Checked)
        Pon(15, chkDiot.Checked)
        Pon(16, chkNoCalc.Checked)
        Pon(18, chkFecVenc.Checked)
        Pon(19, chkNoValFolFis.Checked)
        Pon(20, chkImpCom.Checked)
        Pon(21, chkHabIva.Checked)
        Pon(22, chkExhDep.Checked)
        Pon(23, chkHabFecFut.Checked)
        Pon(24, chkValPreAnu.Checked)
        Pon(25, chkResIva.Checked)
        Pon(26, chkDep.Checked)
        Pon(27, chkIvaIsr.Checked)
        Pon(28, chkPro.Checked)
        Pon(29, chkValPreMes.Checked)
        Pon(30, chkFiltro.Checked)
        Return New String(chrVec)
    End Function

    ''' <summary>Statement and receipt format codes (CxpPrm_ForEdo/ForRec) into txtForFac/txtRec.</summary>
    Private Sub Leer_Formatos()
        txtForFac.Text = ""
        txtRec.Text = ""
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            strPrm = "SELECT CxpPrm_ForEdo, CxpPrm_ForRec FROM CxpPrm WHERE CxpPrm_Cve = @Cve"
            cmdCxp = New SqlCommand(strPrm, cnnBDCxp)
            cmdCxp.Parameters.AddWithValue("@Cve", strClavePrm)
            darCxp = cmdCxp.ExecuteReader
            If darCxp.Read() Then
                If Not darCxp.IsDBNull(0) Then txtForFac.Text = darCxp.GetString(0).Trim
                If Not darCxp.IsDBNull(1) Then txtRec.Text = darCxp.GetString(1).Trim
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If darCxp IsNot Nothing Then darCxp.Close()
            cmdCxp.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks txtBan up in ChpBan (accounting database). Sets bolExisteBan, strBanco (name, shown
    ''' as the tooltip of the logo) and the bank logo (ordinal 9) in PicLogoBanco.
    ''' </summary>
    Private Sub Leer_Banco()
        bolExisteBan = False
        strBanco = ""
        PicLogoBanco.Image = Nothing
        Try
            cnnBDCntBan.ConnectionString = modstrcnnBDCnt
            cnnBDCntBan.Open()
            strBan = "SELECT * FROM ChpBan WHERE ChpBan_Num = @Num"
            cmdBan = New SqlCommand(strBan, cnnBDCntBan)
            cmdBan.Parameters.AddWithValue("@Num", txtBan.Text)
            darBan = cmdBan.ExecuteReader
            If darBan.Read() Then
                Try
                    strBanco = darBan.GetString(1).Trim
                Catch ex As Exception
                    strBanco = ""
                End Try
                Try
                    imgLogo = Image.FromFile((strPF & modPathDirZalvirio & modPathDirLog & "\" & darBan.GetString(9).Trim).Replace("\", IO.Path.DirectorySeparatorChar))
                    PicLogoBanco.Image = imgLogo
                Catch ex As Exception
                    imgLogo = Nothing
                End Try
                bolExisteBan = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If darBan IsNot Nothing Then darBan.Close()
            cmdBan.Dispose()
            cnnBDCntBan.Close()
            cnnBDCntBan.Dispose()
        End Try
        ToolTip1.SetToolTip(PicLogoBanco, If(bolExisteBan, strBanco, "Logo del banco"))
    End Sub

    ''' <summary>Looks strTipoPol up in CntTipPol: strNomTipoPol (ordinal 1) and bolExisteTipPol.</summary>
    Private Sub Leer_TipPol()
        bolExisteTipPol = False
        strNomTipoPol = ""
        Try
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            strTipPol = "SELECT * FROM CntTipPol WHERE CntTipPol_Clave = @Clave"
            cmdTipPol = New SqlCommand(strTipPol, cnnBDCnt2)
            cmdTipPol.Parameters.AddWithValue("@Clave", strTipoPol)
            darTipPol = cmdTipPol.ExecuteReader
            If darTipPol.Read() Then
                Try
                    strNomTipoPol = darTipPol.GetString(1).Trim
                Catch ex As Exception
                    strNomTipoPol = ""
                End Try
                bolExisteTipPol = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If darTipPol IsNot Nothing Then darTipPol.Close()
            cmdTipPol.Dispose()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks txtAlm up in OpeAlm (operations database): name in lblAlm, bolExisteAlm. An unknown
    ''' warehouse is marked "No existe el almacén" (the message of frmCxp_Movimientos).
    ''' </summary>
    Private Sub Leer_Almacen()
        bolExisteAlm = False
        strAlmacen = ""
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            cmdAlm.Parameters.AddWithValue("@Clave", txtAlm.Text)
            darAlm = cmdAlm.ExecuteReader
            If darAlm.Read() Then
                Try
                    strAlmacen = darAlm.GetString(1).Trim
                Catch ex As Exception
                    strAlmacen = ""
                End Try
                bolExisteAlm = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If darAlm IsNot Nothing Then darAlm.Close()
            cmdAlm.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        lblAlm.Text = strAlmacen
        If bolExisteAlm Then
            ErrorProv.SetError(txtAlm, "")
        Else
            ErrorProv.SetError(txtAlm, "No existe el almacén")
        End If
    End Sub

    ''' <summary>
    ''' Checks what Guardar is about to store. Short codes are padded first (which runs their
    ''' lookups); an empty code is allowed and stored empty.
    ''' </summary>
    Private Function Valida_Campos() As Boolean
        Rellena(txtGpo)
        Rellena(txtSel)
        Rellena(txtBan)
        Rellena(txtAlm)
        If txtGpo.Text <> "" Then
            Busca_Gpo()
            If Not bolExisteGpo Then Return Campo_Erroneo(txtGpo, "No existe el grupo")
            ErrorProv.SetError(txtGpo, "")
        End If
        If txtSel.Text <> "" Then
            Busca_Sel()
            If Not bolExisteSel Then Return Campo_Erroneo(txtSel, "No existe la selección")
            ErrorProv.SetError(txtSel, "")
        End If
        If txtBan.Text <> "" Then
            Leer_Banco()
            If Not bolExisteBan Then Return Campo_Erroneo(txtBan, "No existe el Banco")
            ErrorProv.SetError(txtBan, "")
        End If
        ' Voucher types are checked only with the accounting link on, as when they are typed.
        If staCnx = "1" Then
            For Each txtPol As TextBox In New TextBox() {txtPolCar, txtPolAbo}
                If txtPol.Text.Trim <> "" Then
                    strTipoPol = txtPol.Text
                    Leer_TipPol()
                    If Not bolExisteTipPol Then Return Campo_Erroneo(txtPol, "No existe el tipo de póliza")
                    ErrorProv.SetError(txtPol, "")
                End If
            Next
        End If
        If txtAlm.Text <> "" Then
            Leer_Almacen()
            If Not bolExisteAlm Then Return Campo_Erroneo(txtAlm, "No existe el almacén")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Leer_Gpo/Leer_Sel close their reader in Finally even when the connection never opened, which
    ''' throws NullReferenceException on the first call; here that counts as "not found" (the
    ''' connection error has already been shown).
    ''' </summary>
    Private Sub Busca_Gpo()
        Try
            Leer_Gpo()
        Catch ex As NullReferenceException
            bolExisteGpo = False
        End Try
    End Sub
    Private Sub Busca_Sel()
        Try
            Leer_Sel()
        Catch ex As NullReferenceException
            bolExisteSel = False
        End Try
    End Sub

    Private Function Campo_Erroneo(ByVal txtCampo As Control, ByVal strError As String) As Boolean
        Beep()
        ErrorProv.SetError(txtCampo, strError)
        TabControl1.SelectedTab = TabPage1
        txtCampo.Focus()
        Return False
    End Function

    ''' <summary>Pads a short code with zeros on the left to the box's MaxLength ("7" → "007").</summary>
    Private Sub Rellena(ByVal txtCampo As TextBox)
        If Len(txtCampo.Text) > 0 And Len(txtCampo.Text) < txtCampo.MaxLength Then
            txtCampo.Text = StrDup(txtCampo.MaxLength - Len(txtCampo.Text), "0") & txtCampo.Text
        End If
    End Sub

    ''' <summary>
    ''' UPDATE of the CxpPrm row '0001' (INSERT when it is missing) with every value of the screen.
    ''' Columns this screen does not show (retention rates, IVA rates 0/1, outsourcing account) are
    ''' left as they are.
    ''' </summary>
    Private Sub Grabar_Parametros()
        Dim intDig As Integer = CInt(Val(txtDig.Text))
        If intDig = 0 Or intDig > 12 Then intDig = 8
        txtDig.Text = Format(intDig, "00")

        Dim lstCol As New List(Of String)
        Dim lstVal As New List(Of Object)
        Dim Agrega = Sub(ByVal strCol As String, ByVal objValor As Object)
                         lstCol.Add(strCol)
                         lstVal.Add(objValor)
                     End Sub
        Agrega("VecCxp", Vector_opciones())
        Agrega("DigDoc", intDig)
        Agrega("Tca", Convierte_Decimal(txtTca.Text))
        Agrega("Iva", Convierte_Decimal(txtIva.Text))
        Agrega("Gpo", txtGpo.Text.Trim)
        Agrega("Sel", txtSel.Text.Trim)
        Agrega("ForEdo", txtForFac.Text.Trim)
        Agrega("ForRec", txtRec.Text.Trim)
        Agrega("Ban", txtBan.Text.Trim)
        Agrega("PolCar", txtPolCar.Text.Trim.ToUpper)
        Agrega("PolAbo", txtPolAbo.Text.Trim.ToUpper)
        Agrega("Alm", txtAlm.Text.Trim)
        For intCta As Integer = 0 To 6
            Agrega(strColCtaImp(intCta), Nz(strCtaImp(intCta)).Trim)
            Agrega(strColNomImp(intCta), Nz(strNomImp(intCta)).Trim)
        Next
        Agrega("LicAlt", If(chkLicAlt.Checked, txtLicAlt.Text.Trim, ""))
        Agrega("Signo", Math.Max(cmbSigno.SelectedIndex, 0))
        Agrega("Imp", Convierte_Decimal(txtImp.Text))

        Using cnn As New SqlConnection(modstrcnnBDCxp)
            cnn.Open()
            Dim strSet As New List(Of String)
            For intI = 0 To lstCol.Count - 1
                strSet.Add("CxpPrm_" & lstCol(intI) & " = @" & lstCol(intI))
            Next
            strDatos = "UPDATE CxpPrm SET " & String.Join(", ", strSet) & " WHERE CxpPrm_Cve = @Cve"
            Dim intFilas As Integer
            Using cmd As New SqlCommand(strDatos, cnn)
                Parametros(cmd, lstCol, lstVal)
                intFilas = cmd.ExecuteNonQuery()
            End Using
            If intFilas = 0 Then
                strDatos = "INSERT INTO CxpPrm (CxpPrm_Cve, CxpPrm_" & String.Join(", CxpPrm_", lstCol) & ") VALUES (@Cve, @" & String.Join(", @", lstCol) & ")"
                Using cmd As New SqlCommand(strDatos, cnn)
                    Parametros(cmd, lstCol, lstVal)
                    cmd.ExecuteNonQuery()
                End Using
            End If
        End Using
    End Sub

    Private Sub Parametros(ByVal cmd As SqlCommand, ByVal lstCol As List(Of String), ByVal lstVal As List(Of Object))
        cmd.Parameters.AddWithValue("@Cve", strClavePrm)
        For intI = 0 To lstCol.Count - 1
            cmd.Parameters.AddWithValue("@" & lstCol(intI), lstVal(intI))
        Next
    End Sub

    ''' <summary>Text shown with Format (current culture) back to Decimal; 0 when it is not a number.</summary>
    Private Function Convierte_Decimal(ByVal strValor As String) As Decimal
        Try
            Return CDec(strValor)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Function Nz(ByVal strValor As String) As String
        If strValor Is Nothing Then Return ""
        Return strValor
    End Function

    ''' <summary>Detaches (False) or re-attaches (True) the lookups that run when a code box changes.</summary>
    Private Sub Eventos_Texto(ByVal bolActivar As Boolean)
        If bolActivar Then
            AddHandler txtGpo.TextChanged, AddressOf txtGpo_TextChanged
            AddHandler txtSel.TextChanged, AddressOf txtSel_TextChanged
            AddHandler txtForFac.TextChanged, AddressOf txtForFac_TextChanged
            AddHandler txtRec.TextChanged, AddressOf txtRec_TextChanged
            AddHandler txtBan.TextChanged, AddressOf txtBan_TextChanged
            AddHandler txtPolCar.TextChanged, AddressOf txtPolCar_TextChanged
            AddHandler txtPolAbo.TextChanged, AddressOf txtPolAbo_TextChanged
            AddHandler txtAlm.TextChanged, AddressOf txtAlm_TextChanged
        Else
            RemoveHandler txtGpo.TextChanged, AddressOf txtGpo_TextChanged
            RemoveHandler txtSel.TextChanged, AddressOf txtSel_TextChanged
            RemoveHandler txtForFac.TextChanged, AddressOf txtForFac_TextChanged
            RemoveHandler txtRec.TextChanged, AddressOf txtRec_TextChanged
            RemoveHandler txtBan.TextChanged, AddressOf txtBan_TextChanged
            RemoveHandler txtPolCar.TextChanged, AddressOf txtPolCar_TextChanged
            RemoveHandler txtPolAbo.TextChanged, AddressOf txtPolAbo_TextChanged
            RemoveHandler txtAlm.TextChanged, AddressOf txtAlm_TextChanged
        End If
    End Sub

    Private Function Segmento(ByVal intSeg As Integer) As TextBox
        Select Case intSeg
            Case 1 : Return txtCc1
            Case 2 : Return txtCc2
            Case 3 : Return txtCc3
            Case Else : Return txtCc4
        End Select
    End Function

    Private Function Etiqueta_Cta(ByVal intCta As Integer) As Label
        Select Case intCta
            Case 0 : Return lblCta0
            Case 1 : Return lblCta1
            Case 2 : Return lblCta2
            Case 3 : Return lblCta3
            Case 4 : Return lblCta4
            Case 5 : Return lblCta5
            Case Else : Return lblCta6
        End Select
    End Function

    Private Function Etiqueta_Des(ByVal intCta As Integer) As Label
        Select Case intCta
            Case 0 : Return lblDes0
            Case 1 : Return lblDes1
            Case 2 : Return lblDes2
            Case 3 : Return lblDes3
            Case 4 : Return lblDes4
            Case 5 : Return lblDes5
            Case Else : Return lbldes6
        End Select
    End Function

    ''' <summary>Makes account/name the tax account chosen in cmbCtaCnt (stored by Guardar).</summary>
    Private Sub Asigna_CtaImp(ByVal strCta As String, ByVal strNom As String)
        Dim intCta As Integer = cmbCtaCnt.SelectedIndex
        If intCta < 0 Then Exit Sub
        strCtaImp(intCta) = strCta
        strNomImp(intCta) = strNom
        Etiqueta_Cta(intCta).Text = strCta
        Etiqueta_Des(intCta).Text = strNom
    End Sub

    Private Sub Limpiar_Segmentos()
        bolSinEventos = True
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        bolSinEventos = False
        For intSeg As Integer = 1 To 4
            ErrorProv.SetError(Segmento(intSeg), "")
        Next
        lblDesc.Text = ""
    End Sub

    ''' <summary>
    ''' A full segment (4 digits) after full segments looks up the account of that level; when it
    ''' exists it becomes the chosen tax account and focus moves on, otherwise "No existe la
    ''' cuenta contable" and focus stays.
    ''' </summary>
    Private Sub Proceso_Segmento(ByVal intSeg As Integer)
        If bolSinEventos Then Exit Sub
        Dim txtSeg As TextBox = Segmento(intSeg)
        If Len(txtSeg.Text) <> txtSeg.MaxLength Then Exit Sub
        For intAnt As Integer = 1 To intSeg - 1
            If Len(Segmento(intAnt).Text) <> Segmento(intAnt).MaxLength Then
                Beep()
                ErrorProv.SetError(txtSeg, "Falta el segmento anterior de la cuenta")
                Segmento(intAnt).Focus()
                Exit Sub
            End If
        Next
        Leer_Cuenta(intSeg)
        If Not bolExisteCnt Then
            Beep()
            ErrorProv.SetError(txtSeg, "No existe la cuenta contable")
            lblDesc.Text = ""
            txtSeg.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtSeg, "")
        lblDesc.Text = strNomCta
        Asigna_CtaImp(strCtaContab, strNomCta)
        If intSeg < 4 Then
            Segmento(intSeg + 1).Focus()
        Else
            cmbCtaCnt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter/Down: a short segment is padded with zeros (which looks it up); an empty segment
    ''' ends the account at the level before it, which becomes the chosen tax account.
    ''' </summary>
    Private Sub Tecla_Segmento(ByVal intSeg As Integer, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode <> Keys.Return And e.KeyCode <> Keys.Down Then Exit Sub
        Dim txtSeg As TextBox = Segmento(intSeg)
        If Len(txtSeg.Text) = 0 Then
            If intSeg > 1 Then
                Leer_Cuenta(intSeg - 1)
                If bolExisteCnt Then
                    lblDesc.Text = strNomCta
                    Asigna_CtaImp(strCtaContab, strNomCta)
                End If
            End If
            cmbCtaCnt.Focus()
        ElseIf Len(txtSeg.Text) < txtSeg.MaxLength Then
            txtSeg.Text = StrDup(txtSeg.MaxLength - Len(txtSeg.Text), "0") & txtSeg.Text
        ElseIf intSeg < 4 Then
            Segmento(intSeg + 1).Focus()
        Else
            cmbCtaCnt.Focus()
        End If
    End Sub

    Private Sub Solo_Digitos(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The CntCat account whose key has the first intNivel segments of txtCc1-4 (at positions 1,
    ''' 6, 11, 16; the key of level n is 5n-1 characters long): strCtaContab, strNomCta,
    ''' bolExisteCnt. The key is taken as stored, separators included.
    ''' </summary>
    Private Sub Leer_Cuenta(ByVal intNivel As Integer)
        bolExisteCnt = False
        strCtaContab = ""
        strNomCta = ""
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            strCuenta = "SELECT CntCat_Clave, CntCat_Nombre FROM CntCat WHERE LEN(CntCat_Clave) = @Len"
            For intSeg As Integer = 1 To intNivel
                strCuenta = strCuenta & " AND SUBSTRING(CntCat_Clave, " & CStr(5 * intSeg - 4) & ", 4) = @Seg" & CStr(intSeg)
            Next
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCntNomCta)
            cmdCuenta.Parameters.AddWithValue("@Len", 5 * intNivel - 1)
            For intSeg As Integer = 1 To intNivel
                cmdCuenta.Parameters.AddWithValue("@Seg" & CStr(intSeg), Segmento(intSeg).Text)
            Next
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.Read() Then
                strCtaContab = darCuenta.GetString(0).Trim
                Try
                    strNomCta = darCuenta.GetString(1).Trim
                Catch ex As Exception
                    strNomCta = ""
                End Try
                bolExisteCnt = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cmdCuenta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

#End Region

End Class
End Namespace
