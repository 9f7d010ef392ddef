Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' Registers movement types (CxpTip, payables database modstrcnnBDCxp) in the style of
''' frmCxp_AltaDep: the key is looked up as it is typed, Guardar inserts or updates, Borrar deletes
''' after a confirmation, Nuevo clears, and the grid lists the table. It stores what
''' frmCxp_Movimientos and frmCxp_MovimientosMult read of a type (Leer_Tip: ordinals 1
''' description, 2 nature, 6/7 ledger account and its name, 8/9 complementary account and its
''' name); the nature is one of CxpNat ("0" cargo = payment, "1" abono = purchase), whose name
''' the movement screens show. Opened by both movement screens (txtTip menu "Alta") with New +
''' ShowDialog; it hands nothing back.
''' </summary>
Public Class frmCxp_AltaTipos
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCxp As New SqlConnection
    Dim cmdTip As New SqlCommand
    Dim darTip As SqlDataReader
    Dim davTip As New DataView
    Dim strTip As String
    Dim strDatos As String
    Dim bolExisteTip As Boolean
    Dim Respuesta As DialogResult
    ''' <summary>True until Load finishes, so clearing the key while the form is built runs no lookup.</summary>
    Dim bLoad As Boolean = True

    Private Sub frmCxp_AltaTipos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Carga_naturalezas()
        Inicializar_Campos()
        Exhibe_grid()
        bLoad = False
        Ajusta_pantalla(Me, grdTip)
        Me.CenterToScreen()
        Exhibe_logo_sierra(Me, PicLogo)
        txtTip.Focus()
    End Sub

    ''' <summary>
    ''' Fills cmbNat with the natures of CxpNat as "0 - CARGO". A database without CxpNat rows gets
    ''' the two natures the movement screens know.
    ''' </summary>
    Private Sub Carga_naturalezas()
        cmbNat.Items.Clear()
        Try
            Using cnn As New SqlConnection(modstrcnnBDCxp), cmd As New SqlCommand("SELECT * FROM CxpNat ORDER BY CxpNat_Nat", cnn)
                cnn.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    While dr.Read()
                        cmbNat.Items.Add(dr.GetValue(0).ToString.Trim & " - " & If(dr.IsDBNull(1), "", dr.GetString(1).Trim))
                    End While
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        If cmbNat.Items.Count = 0 Then
            cmbNat.Items.Add("0 - CARGO")
            cmbNat.Items.Add("1 - ABONO")
        End If
    End Sub

    Private Sub txtTip_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
        If bLoad Then Return
        ' The lookup starts by itself at three characters; a shorter key waits for Enter or Down.
        If Len(txtTip.Text) <> txtTip.MaxLength Then Return
        Proceso_clave()
    End Sub

    Private Sub txtTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyDown
        ' Pads "21" to "021"; the new text raises TextChanged, which runs the lookup.
        Pide_clave(txtTip, e, AddressOf Valida_clave)
    End Sub

    Private Sub txtTip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTip.KeyPress
        Filtra_digitos(e)
    End Sub

    Private Sub txtCta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCta.KeyDown
        If e.KeyCode = Keys.Enter Then Exhibe_cuenta(ErrorProv, txtCta, lblNomCta)
    End Sub

    Private Sub txtCta_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCta.Leave
        Exhibe_cuenta(ErrorProv, txtCta, lblNomCta)
    End Sub

    Private Sub txtCt2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCt2.KeyDown
        If e.KeyCode = Keys.Enter Then Exhibe_cuenta(ErrorProv, txtCt2, lblNomCt2)
    End Sub

    Private Sub txtCt2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCt2.Leave
        Exhibe_cuenta(ErrorProv, txtCt2, lblNomCt2)
    End Sub

    Private Sub mniConCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniConCta.Click
        Consulta_cuenta(ErrorProv, txtCta, lblNomCta)
    End Sub

    Private Sub mniConCt2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniConCt2.Click
        Consulta_cuenta(ErrorProv, txtCt2, lblNomCt2)
    End Sub

    Private Sub grdTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTip.Click
        Dim strClave As String = Clave_renglon(grdTip, davTip, "aCve")
        If strClave Is Nothing Then Return
        ' The key is copied after a reset, so its TextChanged reads the whole row.
        Inicializar_Campos()
        txtTip.Text = Rellena_ceros(strClave, txtTip.MaxLength)
    End Sub

    ''' <summary>Reads the typed type and opens the fields for editing.</summary>
    Private Sub Proceso_clave()
        If Not Valida_clave() Then Return
        Leer_Tipo()
        BorrarToolStripButton.Enabled = bolExisteTip
        ' The key stays locked while the other fields are edited, until Nuevo or a save.
        txtTip.Enabled = False
        ActivarInactivar_campos(True)
        txtDes.Focus()
    End Sub

    ''' <summary>An empty or zero key gives the form's message and returns False.</summary>
    Private Function Valida_clave() As Boolean
        Return modAltas.Valida_clave(txtTip, "La clave del tipo debe ser > 0")
    End Function

    ''' <summary>
    ''' SELECT * of the type in txtTip, by the ordinals the movement screens read: 1 description,
    ''' 2 nature, 6/7 account and name, 8/9 complementary account and name.
    ''' </summary>
    Private Sub Leer_Tipo()
        bolExisteTip = False
        txtDes.Text = ""
        cmbNat.SelectedIndex = -1
        txtCta.Text = "" : lblNomCta.Text = ""
        txtCt2.Text = "" : lblNomCt2.Text = ""
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            strTip = "SELECT * FROM CxpTip WHERE CxpTip_Tip = @Tip"
            cmdTip = New SqlCommand(strTip, cnnBDCxp)
            cmdTip.Parameters.AddWithValue("@Tip", txtTip.Text.Trim)
            darTip = cmdTip.ExecuteReader
            If darTip.Read Then
                txtDes.Text = Campo(darTip, 1)
                Selecciona_naturaleza(Campo(darTip, 2))
                txtCta.Text = Campo(darTip, 6)
                lblNomCta.Text = Campo(darTip, 7)
                txtCt2.Text = Campo(darTip, 8)
                lblNomCt2.Text = Campo(darTip, 9)
                bolExisteTip = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If darTip IsNot Nothing Then darTip.Close()
            cmdTip.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub

    Private Sub Selecciona_naturaleza(ByVal strNat As String)
        cmbNat.SelectedIndex = -1
        For intI As Integer = 0 To cmbNat.Items.Count - 1
            If Naturaleza_de(cmbNat.Items(intI).ToString) = strNat Then
                cmbNat.SelectedIndex = intI
                Exit For
            End If
        Next
    End Sub

    ''' <summary>The stored nature of an item "0 - CARGO": the text before " - ".</summary>
    Private Function Naturaleza_de(ByVal strItem As String) As String
        Dim intPos As Integer = InStr(strItem, " - ")
        If intPos = 0 Then Return strItem.Trim
        Return Mid(strItem, 1, intPos - 1).Trim
    End Function

    ''' <summary>Lists the types (aCve, aDes, aNat = nature name) in grdTip; count in lblReg.</summary>
    Private Sub Exhibe_grid()
        strTip = "SELECT CxpTip_Tip AS aCve, CxpTip_Des AS aDes, CxpNat_Des AS aNat " & _
                 "FROM CxpTip LEFT OUTER JOIN CxpNat ON CxpTip_Nat = CxpNat_Nat ORDER BY CxpTip_Tip"
        Exhibe_tabla(modstrcnnBDCxp, strTip, "tabTip", davTip, grdTip, lblReg)
    End Sub

    Private Function ValidaCampos() As Boolean
        Dim bolValido As Boolean = True
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(cmbNat, "")
        If txtDes.Text.Trim = "" Then
            ErrorProv.SetError(txtDes, "Debe ingresar una descripción")
            bolValido = False
        End If
        If cmbNat.SelectedIndex < 0 Then
            ErrorProv.SetError(cmbNat, "Seleccione la naturaleza")
            bolValido = False
        End If
        If Not Exhibe_cuenta(ErrorProv, txtCta, lblNomCta) Then bolValido = False
        If Not Exhibe_cuenta(ErrorProv, txtCt2, lblNomCt2) Then bolValido = False
        If Not bolValido Then Beep()
        Return bolValido
    End Function

    ''' <summary>
    ''' Inserts or updates the type in txtTip. Existence is read again here, so a key typed without
    ''' Enter is saved correctly too. Returns True when the row was written.
    ''' </summary>
    Private Function Proceso_grabar() As Boolean
        txtTip.Text = Rellena_ceros(txtTip.Text, txtTip.MaxLength)
        If Not Valida_clave() Then Return False
        If Not ValidaCampos() Then Return False
        Dim strClave As String = txtTip.Text
        Dim strDes As String = txtDes.Text.Trim
        Dim strNat As String = Naturaleza_de(cmbNat.Text)
        Dim bolExiste As Boolean
        Try
            bolExiste = Cuenta_registros(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpTip WHERE CxpTip_Tip = @Tip", "@Tip", strClave) > 0
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        If bolExiste Then
            strDatos = "UPDATE CxpTip SET CxpTip_Des = @Des, CxpTip_Nat = @Nat, CxpTip_Cta = @Cta, CxpTip_CtaNom = @CtaNom, " & _
                       "CxpTip_Ct2 = @Ct2, CxpTip_Ct2Nom = @Ct2Nom WHERE CxpTip_Tip = @Tip"
            strTipo = "M"
            strActividad = "Modificación tipo: " & strClave & " " & strDes & " " & cmbNat.Text
        Else
            strDatos = "INSERT INTO CxpTip (CxpTip_Tip, CxpTip_Des, CxpTip_Nat, CxpTip_Cta, CxpTip_CtaNom, CxpTip_Ct2, CxpTip_Ct2Nom) " & _
                       "VALUES (@Tip, @Des, @Nat, @Cta, @CtaNom, @Ct2, @Ct2Nom)"
            strTipo = "A"
            strActividad = "Alta tipo: " & strClave & " " & strDes & " " & cmbNat.Text
        End If
        If Not Actualiza_datos(modstrcnnBDCxp, strDatos, New SqlParameter("@Tip", strClave), New SqlParameter("@Des", PreparaParam(strDes)), _
                               New SqlParameter("@Nat", strNat), _
                               New SqlParameter("@Cta", PreparaParam(txtCta.Text)), New SqlParameter("@CtaNom", PreparaParam(lblNomCta.Text)), _
                               New SqlParameter("@Ct2", PreparaParam(txtCt2.Text)), New SqlParameter("@Ct2Nom", PreparaParam(lblNomCt2.Text))) Then
            Return False
        End If
        Registra_seguridad()
        Beep()
        Return True
    End Function

    ''' <summary>
    ''' Deletes the type after a confirmation.
    ''' </summary>
    Private Sub Proceso_borrar()
        txtTip.Text = Rellena_ceros(txtTip.Text, txtTip.MaxLength)
        If Not Valida_clave() Then Return
        Dim strClave As String = txtTip.Text
        Try
            If Cuenta_registros(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpTip WHERE CxpTip_Tip = @Tip", "@Tip", strClave) = 0 Then
                MessageBox.Show("El tipo de cargo o abono, no existe", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        Beep()
        ' The second button (No) is the default, so pressing Enter does not delete.
        Respuesta = MessageBox.Show("¿ Desea borrar el tipo " & strClave & " " & txtDes.Text.Trim & " ?" & Chr(13) & Chr(13) & "Confirmar...", _
                                    "Borrar tipo...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta <> DialogResult.Yes Then Return
        strDatos = "DELETE FROM CxpTip WHERE CxpTip_Tip = @Tip"
        If Not Actualiza_datos(modstrcnnBDCxp, strDatos, New SqlParameter("@Tip", strClave)) Then Return
        strTipo = "B"
        strActividad = "Baja tipo: " & strClave & " " & txtDes.Text.Trim
        Registra_seguridad()
        Beep()
        Inicializar_Campos()
        Exhibe_grid()
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        Habilita_controles(bolValor, txtDes, cmbNat, txtCta, txtCt2)
    End Sub

    ''' <summary>Back to key entry: fields cleared and locked, Borrar disabled.</summary>
    Private Sub Inicializar_Campos()
        txtTip.Text = ""
        txtDes.Text = ""
        cmbNat.SelectedIndex = -1
        txtCta.Text = "" : lblNomCta.Text = ""
        txtCt2.Text = "" : lblNomCt2.Text = ""
        bolExisteTip = False
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(cmbNat, "")
        ErrorProv.SetError(txtCta, "")
        ErrorProv.SetError(txtCt2, "")
        txtTip.Enabled = True
        ActivarInactivar_campos(False)
        BorrarToolStripButton.Enabled = False
        txtTip.Focus()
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
