Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' Registers warehouses (OpeAlm, operations database modstrcnnBDOpe) in the style of
''' frmCxp_AltaDep: the key is looked up as it is typed, Guardar inserts or updates, Borrar deletes
''' after a confirmation, Nuevo clears, and the grid lists the table. It stores what
''' frmCxp_Movimientos reads of a warehouse (Leer_Almacen: ordinals 1 name, 2 ledger account,
''' 3 its name), so a warehouse saved here can be used at once in a purchase. Opened by
''' frmCxp_Movimientos (txtAlm menu "Alta") with New + ShowDialog; it hands nothing back.
''' </summary>
Public Class frmCxp_AltaAlmacen
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDOpe As New SqlConnection
    Dim cmdAlm As New SqlCommand
    Dim darAlm As SqlDataReader
    Dim davAlm As New DataView
    Dim strAlm As String
    Dim strDatos As String
    Dim bolExisteAlm As Boolean
    Dim Respuesta As DialogResult
    ''' <summary>True until Load finishes, so clearing the key while the form is built runs no lookup.</summary>
    Dim bLoad As Boolean = True

    Private Sub frmCxp_AltaAlmacen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Inicializar_Campos()
        Exhibe_grid()
        bLoad = False
        Ajusta_pantalla(Me, grdAlm)
        Me.CenterToScreen()
        Exhibe_logo_sierra(Me, PicLogo)
        txtAlm.Focus()
    End Sub

    Private Sub txtAlm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlm.TextChanged
        If bLoad Then Return
        ' The lookup starts by itself at three characters; a shorter key waits for Enter or Down.
        If Len(txtAlm.Text) <> txtAlm.MaxLength Then Return
        Proceso_clave()
    End Sub

    Private Sub txtAlm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        ' Pads "7" to "007"; the new text raises TextChanged, which runs the lookup.
        Pide_clave(txtAlm, e, AddressOf Valida_clave)
    End Sub

    Private Sub txtAlm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlm.KeyPress
        Filtra_digitos(e)
    End Sub

    Private Sub txtCta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCta.KeyDown
        If e.KeyCode = Keys.Enter Then Exhibe_cuenta(ErrorProv, txtCta, lblNomCta)
    End Sub

    Private Sub txtCta_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCta.Leave
        Exhibe_cuenta(ErrorProv, txtCta, lblNomCta)
    End Sub

    Private Sub mniConCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniConCta.Click
        Consulta_cuenta(ErrorProv, txtCta, lblNomCta)
    End Sub

    Private Sub grdAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAlm.Click
        Dim strClave As String = Clave_renglon(grdAlm, davAlm, "aCve")
        If strClave Is Nothing Then Return
        ' The key is copied after a reset, so its TextChanged reads the whole row.
        Inicializar_Campos()
        txtAlm.Text = Rellena_ceros(strClave, txtAlm.MaxLength)
    End Sub

    ''' <summary>Reads the typed warehouse and opens the fields for editing.</summary>
    Private Sub Proceso_clave()
        If Not Valida_clave() Then Return
        Leer_Almacen()
        BorrarToolStripButton.Enabled = bolExisteAlm
        ' The key stays locked while the other fields are edited, until Nuevo or a save.
        txtAlm.Enabled = False
        ActivarInactivar_campos(True)
        txtNom.Focus()
    End Sub

    ''' <summary>An empty or zero key gives the form's message and returns False.</summary>
    Private Function Valida_clave() As Boolean
        Return modAltas.Valida_clave(txtAlm, "La clave del almacén debe ser > 0")
    End Function

    ''' <summary>
    ''' SELECT * of the warehouse in txtAlm: ordinal 1 name, 2 ledger account, 3 its name, the
    ''' order frmCxp_Movimientos reads. bolExisteAlm says whether Guardar updates or inserts.
    ''' </summary>
    Private Sub Leer_Almacen()
        bolExisteAlm = False
        txtNom.Text = ""
        txtCta.Text = ""
        lblNomCta.Text = ""
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            cmdAlm.Parameters.AddWithValue("@Clave", txtAlm.Text.Trim)
            darAlm = cmdAlm.ExecuteReader
            If darAlm.Read Then
                txtNom.Text = Campo(darAlm, 1)
                txtCta.Text = Campo(darAlm, 2)
                lblNomCta.Text = Campo(darAlm, 3)
                bolExisteAlm = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If darAlm IsNot Nothing Then darAlm.Close()
            cmdAlm.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>Lists the warehouses (aCve, aDes, aCta) in grdAlm and counts them in lblReg.</summary>
    Private Sub Exhibe_grid()
        strAlm = "SELECT OpeAlm_Clave AS aCve, OpeAlm_Nom AS aDes, OpeAlm_Cta AS aCta FROM OpeAlm ORDER BY OpeAlm_Clave"
        Exhibe_tabla(modstrcnnBDOpe, strAlm, "tabAlm", davAlm, grdAlm, lblReg)
    End Sub

    Private Function ValidaCampos() As Boolean
        Dim bolValido As Boolean = True
        ErrorProv.SetError(txtNom, "")
        If txtNom.Text.Trim = "" Then
            ErrorProv.SetError(txtNom, "Este campo requiere información")
            bolValido = False
        End If
        If Not Exhibe_cuenta(ErrorProv, txtCta, lblNomCta) Then bolValido = False
        If Not bolValido Then Beep()
        Return bolValido
    End Function

    ''' <summary>
    ''' Inserts or updates the warehouse in txtAlm. Existence is read again here, so a key typed
    ''' without Enter is saved correctly too. Returns True when the row was written.
    ''' </summary>
    Private Function Proceso_grabar() As Boolean
        txtAlm.Text = Rellena_ceros(txtAlm.Text, txtAlm.MaxLength)
        If Not Valida_clave() Then Return False
        If Not ValidaCampos() Then Return False
        Dim strNom As String = txtNom.Text.Trim
        Dim strCta As String = txtCta.Text.Trim
        Dim strNomCta As String = lblNomCta.Text.Trim
        Dim strClave As String = txtAlm.Text
        Dim bolExiste As Boolean
        Try
            bolExiste = Existe_almacen(strClave)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        If bolExiste Then
            strDatos = "UPDATE OpeAlm SET OpeAlm_Nom = @Nom, OpeAlm_Cta = @Cta, OpeAlm_CtaNom = @CtaNom WHERE OpeAlm_Clave = @Clave"
            strTipo = "M"
            strActividad = "Modificación almacén: " & strClave & " " & strNom & " " & strCta
        Else
            strDatos = "INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Nom, OpeAlm_Cta, OpeAlm_CtaNom) VALUES (@Clave, @Nom, @Cta, @CtaNom)"
            strTipo = "A"
            strActividad = "Alta almacén: " & strClave & " " & strNom & " " & strCta
        End If
        If Not Actualiza_datos(modstrcnnBDOpe, strDatos, New SqlParameter("@Clave", strClave), New SqlParameter("@Nom", PreparaParam(strNom)), _
                               New SqlParameter("@Cta", PreparaParam(strCta)), New SqlParameter("@CtaNom", PreparaParam(strNomCta))) Then
            Return False
        End If
        Registra_seguridad()
        Beep()
        Return True
    End Function

    Private Sub Proceso_borrar()
        txtAlm.Text = Rellena_ceros(txtAlm.Text, txtAlm.MaxLength)
        If Not Valida_clave() Then Return
        Dim strClave As String = txtAlm.Text
        Try
            If Not Existe_almacen(strClave) Then
                MessageBox.Show("No existe el almacén " & strClave, "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        Beep()
        ' The second button (No) is the default, so pressing Enter does not delete.
        Respuesta = MessageBox.Show("¿ Desea borrar el almacén " & strClave & " " & txtNom.Text.Trim & " ?" & Chr(13) & Chr(13) & "Confirmar...", _
                                    "Borrar almacén...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta <> DialogResult.Yes Then Return
        strDatos = "DELETE FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
        If Not Actualiza_datos(modstrcnnBDOpe, strDatos, New SqlParameter("@Clave", strClave)) Then Return
        strTipo = "B"
        strActividad = "Baja almacén: " & strClave & " " & txtNom.Text.Trim
        Registra_seguridad()
        Beep()
        Inicializar_Campos()
        Exhibe_grid()
    End Sub

    Private Function Existe_almacen(ByVal strClave As String) As Boolean
        Return Cuenta_registros(modstrcnnBDOpe, "SELECT COUNT(*) FROM OpeAlm WHERE OpeAlm_Clave = @Clave", "@Clave", strClave) > 0
    End Function

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        Habilita_controles(bolValor, txtNom, txtCta)
    End Sub

    ''' <summary>Back to key entry: fields cleared and locked, Borrar disabled.</summary>
    Private Sub Inicializar_Campos()
        txtAlm.Text = ""
        txtNom.Text = ""
        txtCta.Text = ""
        lblNomCta.Text = ""
        bolExisteAlm = False
        ErrorProv.SetError(txtNom, "")
        ErrorProv.SetError(txtCta, "")
        txtAlm.Enabled = True
        ActivarInactivar_campos(False)
        BorrarToolStripButton.Enabled = False
        txtAlm.Focus()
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
