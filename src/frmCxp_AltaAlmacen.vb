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
    Dim dapAlm As New SqlDataAdapter
    Dim dasAlm As New DataSet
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
        Dim objResizeForm As New claseResizeForm
        objResizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdAlm
        objResizeForm.ResizeGrid()
        Me.CenterToScreen()
        Dim objLogoSierra As New claseLogoSierra
        objLogoSierra.clase_ExhibeLogo()
        ' A missing logo or icon is ignored, so the form still opens.
        Try
            If objLogoSierra.clase_picLogo1c IsNot Nothing Then PicLogo.Image = objLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            If objLogoSierra.clase_icon IsNot Nothing Then Me.Icon = objLogoSierra.clase_icon
        Catch ex As Exception
        End Try
        txtAlm.Focus()
    End Sub

    Private Sub txtAlm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlm.TextChanged
        If bLoad Then Return
        ' The lookup starts by itself at three characters; a shorter key waits for Enter or Down.
        If Len(txtAlm.Text) <> txtAlm.MaxLength Then Return
        Proceso_clave()
    End Sub

    Private Sub txtAlm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        If e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.Down Then Return
        If Len(txtAlm.Text) = 0 Then
            Valida_clave()
            Return
        End If
        ' Pads "7" to "007"; the new text raises TextChanged, which runs the lookup.
        txtAlm.Text = Rellena_ceros(txtAlm.Text, txtAlm.MaxLength)
    End Sub

    Private Sub txtAlm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlm.KeyPress
        ' Only digits and control keys such as Backspace reach the box.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            If e.KeyChar = ChrW(Keys.Enter) Then e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCta.KeyDown
        If e.KeyCode = Keys.Enter Then Exhibe_cuenta()
    End Sub

    Private Sub txtCta_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCta.Leave
        Exhibe_cuenta()
    End Sub

    Private Sub mniConCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniConCta.Click
        ' frmCxp_CatCtaDesMay lists every account when mGto is 0 and hands back modClaveCnt.
        mGto = 0
        modClaveCnt = ""
        modNomCta = ""
        Dim frmCat As New frmCxp_CatCtaDesMay
        frmCat.ShowDialog()
        If modClaveCnt IsNot Nothing AndAlso modClaveCnt.Trim <> "" Then
            txtCta.Text = modClaveCnt.Trim
            Exhibe_cuenta()
        End If
        txtCta.Focus()
    End Sub

    Private Sub grdAlm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAlm.Click
        If grdAlm.DataSource Is Nothing Or grdAlm.CurrentRowIndex < 0 Or grdAlm.CurrentRowIndex >= davAlm.Count Then Return
        grdAlm.Select(grdAlm.CurrentRowIndex)
        ' The key is copied after a reset, so its TextChanged reads the whole row.
        Dim strClave As String = davAlm(grdAlm.CurrentRowIndex).Item("aCve").ToString.Trim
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
        If Val(txtAlm.Text) = 0 Then
            Beep()
            MessageBox.Show("La clave del almacén debe ser > 0", "No autorizado..", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtAlm.Focus()
            Return False
        End If
        Return True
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

    Private Function Campo(ByVal dr As SqlDataReader, ByVal intOrd As Integer) As String
        If dr.IsDBNull(intOrd) Then Return ""
        Return dr.GetValue(intOrd).ToString.Trim
    End Function

    ''' <summary>Lists the warehouses (aCve, aDes, aCta) in grdAlm and counts them in lblReg.</summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT OpeAlm_Clave AS aCve, OpeAlm_Nom AS aDes, OpeAlm_Cta AS aCta FROM OpeAlm ORDER BY OpeAlm_Clave"
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            dasAlm = New DataSet
            ' The table name must match DataGridTableStyle1.MappingName.
            dapAlm.Fill(dasAlm, "tabAlm")
            davAlm = dasAlm.Tables("tabAlm").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAlm.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' Under Mono a read-only DataGrid bound to an empty list can no longer move its current
        ' row, so an empty list is not bound.
        If davAlm.Count > 0 Then
            grdAlm.DataSource = davAlm
        Else
            grdAlm.DataSource = Nothing
        End If
        lblReg.Text = davAlm.Count.ToString
    End Sub

    ''' <summary>Shows the name of the account in txtCta, or the reason it can't be used.</summary>
    Private Function Exhibe_cuenta() As Boolean
        lblNomCta.Text = ""
        ErrorProv.SetError(txtCta, "")
        If txtCta.Text.Trim = "" Then Return True
        Dim claCta As New claseCuentaContable
        Try
            claCta.Leer(txtCta.Text)
        Catch ex As Exception
            ErrorProv.SetError(txtCta, ex.Message)
            Return False
        End Try
        lblNomCta.Text = claCta.Nombre
        If claCta.Mensaje(txtCta.Text) <> "" Then
            Beep()
            ErrorProv.SetError(txtCta, claCta.Mensaje(txtCta.Text))
            Return False
        End If
        Return True
    End Function

    Private Function ValidaCampos() As Boolean
        Dim bolValido As Boolean = True
        ErrorProv.SetError(txtNom, "")
        If txtNom.Text.Trim = "" Then
            ErrorProv.SetError(txtNom, "Este campo requiere información")
            bolValido = False
        End If
        If Not Exhibe_cuenta() Then bolValido = False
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
        If Not Actualiza_datos(New SqlParameter("@Clave", strClave), New SqlParameter("@Nom", PreparaParam(strNom)), _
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
        If Not Actualiza_datos(New SqlParameter("@Clave", strClave)) Then Return
        strTipo = "B"
        strActividad = "Baja almacén: " & strClave & " " & txtNom.Text.Trim
        Registra_seguridad()
        Beep()
        Inicializar_Campos()
        Exhibe_grid()
    End Sub

    Private Function Existe_almacen(ByVal strClave As String) As Boolean
        Using cnn As New SqlConnection(modstrcnnBDOpe), cmd As New SqlCommand("SELECT COUNT(*) FROM OpeAlm WHERE OpeAlm_Clave = @Clave", cnn)
            cmd.Parameters.AddWithValue("@Clave", strClave)
            cnn.Open()
            Return CInt(cmd.ExecuteScalar()) > 0
        End Using
    End Function

    ''' <summary>Runs strDatos with its parameters; an error is shown and gives False.</summary>
    Private Function Actualiza_datos(ByVal ParamArray parametros() As SqlParameter) As Boolean
        Try
            Using cnn As New SqlConnection(modstrcnnBDOpe), cmd As New SqlCommand(strDatos, cnn)
                cmd.Parameters.AddRange(parametros)
                cnn.Open()
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>Blank text becomes DBNull (a NULL column); any other text goes trimmed.</summary>
    Private Function PreparaParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then Return DBNull.Value
        Return strValor.Trim
    End Function

    ''' <summary>Left-pads a key with zeros: ("7", 3) gives "007"; an empty key stays empty.</summary>
    Private Function Rellena_ceros(ByVal strValor As String, ByVal intDig As Integer) As String
        strValor = strValor.Trim
        If strValor = "" Or Len(strValor) >= intDig Then Return strValor
        Return StrDup(intDig - Len(strValor), "0") & strValor
    End Function

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtNom.Enabled = bolValor
        txtCta.Enabled = bolValor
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
