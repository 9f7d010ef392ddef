' Maintains department records in the CxpDep table through a Windows form: the user types or picks
' a department number, the record is looked up, and its description can then be saved or deleted.
' Lookups, inserts, updates and deletes are built as SQL text and run on connections that are
' opened and closed within each call. Shared form-level state ties the steps together: intDep
' holds the current key, bolExiste records whether a lookup found a row, and bolActOk reports
' whether the last statement ran. Each successful change writes an audit entry, and then the grid
' is reloaded from vwDep.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Namespace TelveNix
Public Class frmCxp_AltaDep
    Dim cnnBDCxp As New System.Data.SqlClient.SqlConnection
    Dim cnnBDMot As New System.Data.SqlClient.SqlConnection
    Dim cnnBDSum As New System.Data.SqlClient.SqlConnection
    Dim dapPdv As New System.Data.SqlClient.SqlDataAdapter
    Dim cmdPdv As New System.Data.SqlClient.SqlCommand
    Dim darPdv As System.Data.SqlClient.SqlDataReader
    Dim dasPdv As New System.Data.DataSet
    Dim davPdv As New System.Data.DataView
    Dim datPdv As New System.Data.DataTable
    Dim strPdv As String
    Dim cmdSum As New System.Data.SqlClient.SqlCommand
    Dim strSum As String
    Dim dapMot As New System.Data.SqlClient.SqlDataAdapter
    Dim cmdMot As New System.Data.SqlClient.SqlCommand
    Dim darMot As System.Data.SqlClient.SqlDataReader
    Dim dasMot As New System.Data.DataSet
    Dim davMot As New System.Data.DataView
    Dim datMot As New System.Data.DataTable
    Dim strMot As String
    Dim strDatos As String
    Dim cmdDatos As New System.Data.SqlClient.SqlCommand
    Dim Respuesta
    Dim bolExiste As Boolean
    Dim bolActOk As Boolean
    Private intI As Integer
    Private intK As Integer
    Private intSum As Integer
    Dim strCveBtn As String
    Dim strPanX As String
    Dim strMotX As String
    Dim strBtnX As String
    Dim strPluX As String
    Dim strImgX As String
    Dim strTxtX As String
    Dim strMsg As String
    Dim strDes As String
    Dim intNegBlaX As Integer
    Dim intNorNegX As Integer
    Dim intTamLetX As Integer
    Dim intCRI As Integer
    Dim intDep As Integer
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' The order matters: fields are cleared and the grid is filled while bLoad is still True, so
    ''' the TextChanged handler ignores the cleared key box. Only then is the lookup-on-typing
    ''' behaviour switched on.
    ''' </summary>
    Private Sub frmCxp_AltaDep_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Inicializar_Campos()
        Exhibe_grid()
        bLoad = False
        Dim clase_LogoSierra As claseLogoSierra
        Dim my_ResizeForm As New claseResizeForm
        my_ResizeForm.ResizeForm(Me, mWidht, mHeight)
        ' mGrd is assigned before ResizeGrid is called, and the centering is done after the
        ' resize.
        mGrd = grdMot
        my_ResizeForm.ResizeGrid()
        Me.CenterToScreen()
        ' Control que exhibe logotipo
        clase_LogoSierra = New claseLogoSierra
        clase_LogoSierra.clase_ExhibeLogo()
        ' If the logo or icon can't be loaded, the error is swallowed and the form keeps its
        ' default image and icon.
        Try
            PicLogo.Image = clase_LogoSierra.clase_picLogo1c
        Catch errP1 As Exception
        End Try
        Try
            Me.Icon = clase_LogoSierra.clase_icon
        Catch errP1 As Exception
        End Try
        txtCve.Focus()
    End Sub
    Private Sub txtCve_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCve.TextChanged
        If bLoad Then
            Return
        End If
        ' The automatic lookup fires only when the key box is full to MaxLength. Shorter keys wait
        ' for Enter or Down in the KeyDown handler.
        If Len(txtCve.Text) <> txtCve.MaxLength Then
            Return
        End If
        Try
            ' This is an implicit string-to-Integer conversion: "007" becomes 7. Text that isn't
            ' numeric or is beyond the Integer range throws, which maps to 0 and is then rejected.
            intDep = txtCve.Text
        Catch errconv2 As Exception
            intDep = 0
        End Try
        If intDep = 0 Then
            Beep()
            MessageBox.Show("El número de departamento debe ser > 0", "No autorizado..", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        ' Leer_Dep sets bolExiste, so Delete is offered only for a key that already exists. Save
        ' is always enabled so that a new key can be inserted.
        Leer_Dep()
        If bolExiste Then
            BorrarToolStripButton.Enabled = True
        Else
            BorrarToolStripButton.Enabled = False
        End If
        GuardarToolStripButton.Enabled = True
        txtCve.Enabled = False
        txtDes.Enabled = True
        txtDes.Focus()
    End Sub
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Only Enter or the Down arrow confirms the key here. An empty box just keeps focus and
        ' gives no message.
        If e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.Down Then Return
        If Len(txtCve.Text) = 0 Then
            txtCve.Focus()
            Return
        End If
        Try
            intDep = txtCve.Text
        Catch errconv1 As Exception
            intDep = 0
        End Try
        If intDep = 0 Then
            Beep()
            MessageBox.Show("El número de departamento debe ser > 0", "No autorizado..", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Leer_Dep()
        If bolExiste Then
            BorrarToolStripButton.Enabled = True
        Else
            BorrarToolStripButton.Enabled = False
        End If
        GuardarToolStripButton.Enabled = True
        Try
            txtCve.Enabled = False
            txtDes.Enabled = True
        Catch ErrSi1 As Exception
        End Try
        txtDes.Focus()
    End Sub
    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape are swallowed so they insert nothing. Digits and control keys such
        ' as Backspace pass through. Char.IsNumber also admits non-ASCII numerals, which then fail
        ' conversion and give the ">0" message.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub grdTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMot.Click
        If grdMot.CurrentRowIndex = -1 Then
            Return
        End If
        grdMot.Select(grdMot.CurrentRowIndex)
        ' Setting txtCve.Text raises TextChanged, which may run Leer_Dep. The description is
        ' assigned afterwards, so the grid's value is the one left in the box.
        txtCve.Text = davMot(grdMot.CurrentRowIndex).Item("aCve").ToString.Trim
        txtDes.Text = davMot(grdMot.CurrentRowIndex).Item("aDes").ToString.Trim
        txtCve.Enabled = False
        txtDes.Enabled = True
        GuardarToolStripButton.Enabled = True
        BorrarToolStripButton.Enabled = True
        ' bolExiste is forced True because the row came from the grid, so a save will take the
        ' UPDATE branch.
        bolExiste = True
        txtDes.Focus()
    End Sub
    Private Sub Exhibe_grid()
        Try
            ' The connection string is assigned again on every call because the Finally block
            ' closes and disposes the connection.
            cnnBDMot.ConnectionString = modstrcnnBDCxp
            cnnBDMot.Open()
            strMot = "SELECT * FROM vwDep "
            dapMot.SelectCommand = New System.Data.SqlClient.SqlCommand(strMot, cnnBDMot)
            dasMot = New DataSet
            dapMot.Fill(dasMot, "tabMca")
            datMot = dasMot.Tables("tabMca")
            ' The grid binds to the table's DefaultView. The view keeps the rows usable after the
            ' DataSet is disposed below.
            If dasMot IsNot Nothing Then
                davMot = New DataView
                davMot = dasMot.Tables("tabMca").DefaultView
                grdMot.DataSource = davMot
            End If
        Catch et As Exception
            MessageBox.Show(et.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMot.Dispose()
            dasMot.Dispose()
            cnnBDMot.Close()
            cnnBDMot.Dispose()
        End Try
        ' This runs after the Finally block, so when loading fails the label shows the row count
        ' of the previous view.
        lblReg.Text = davMot.Count.ToString
    End Sub
    Private Sub Leer_Dep()
        Try
            ' bolExiste and the description are reset first, so a failed or empty lookup leaves
            ' the form in "new record" state.
            bolExiste = False
            txtDes.Text = ""
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            ' PreparaStr quotes the key, so department 5 is matched as '5'.
            strPdv = "SELECT * FROM CxpDep WHERE CxpDep_Cve = " & PreparaStr(intDep)
            cmdPdv = New System.Data.SqlClient.SqlCommand(strPdv, cnnBDCxp)
            dapPdv.SelectCommand = New System.Data.SqlClient.SqlCommand(strPdv, cnnBDCxp)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        ' The description is read by position as the second column. A NULL or
                        ' non-string value throws and is shown as blank.
                        txtDes.Text = darPdv.GetString(1).Trim
                    Catch errltp1 As Exception
                        txtDes.Text = ""
                    End Try
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub
    Private Sub Proceso_grabar()
        ' A missing description stops the save here, before any SQL is built.
        If ValidaDesc() = False Then
            txtDes.Focus()
            Return
        End If
        Try
            strDes = txtDes.Text.Trim
        Catch errgetdes1 As Exception
            strDes = ""
        End Try
        Try
            If bolExiste Then
                '   modificación
                strMot = "UPDATE CxpDep SET CxpDep_Des = " & PreparaStr(strDes) & " WHERE CxpDep_Cve = " & PreparaStr(intDep)
                dapMot.UpdateCommand = New System.Data.SqlClient.SqlCommand(strMot, cnnBDCxp)
                strDatos = strMot
                Actualiza_datos()
                ' Exit Try skips the audit entry when the statement failed, but the fields are
                ' still cleared below.
                If Not bolActOk Then Exit Try
                strMsg = intDep.ToString & " " & txtDes.Text
                ' strTipo and strActividad are read by Registra_seguridad; "M" marks a
                ' modification, "A" an insert and "B" a delete.
                strTipo = "M"
                strActividad = "Modificación departamento:  " & strMsg
                Registra_seguridad()
                Beep()
            Else
                '   nuevo
                bolExiste = True
                ' The INSERT lists no columns, so it depends on CxpDep having exactly the key and
                ' description columns, in that order.
                strMot = "INSERT INTO CxpDep VALUES (" & PreparaStr(intDep) & "," & PreparaStr(strDes) & ")"
                dapMot.InsertCommand = New System.Data.SqlClient.SqlCommand(strMot, cnnBDCxp)
                strDatos = strMot
                Actualiza_datos()
                If Not bolActOk Then Exit Try
                strMsg = intDep.ToString & " " & txtDes.Text
                strTipo = "A"
                strActividad = "Alta departamento:  " & strMsg
                Registra_seguridad()
                Beep()
            End If
        Catch et As Exception
            MessageBox.Show(et.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMot.Dispose()
        End Try
        Inicializar_Campos()
    End Sub
    Private Sub Proceso_Borrar()
        Beep()
        Respuesta = (MessageBox.Show("¿ Desea borrar el departamento " & txtCve.Text & " " & txtDes.Text.Trim & " ?" & Chr(13) & "Serán borrardas todas las cuentas contables asociadas" & Chr(13) & Chr(13) & "Confirmar...", "Borrar departamento...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2))
        ' DialogResult.Yes and MsgBoxResult.Yes share the same value, so the MessageBox result can
        ' be compared with MsgBoxResult.
        If Respuesta = MsgBoxResult.Yes Then
            strMot = "DELETE CxpDep WHERE CxpDep_Cve = " & PreparaStr(intDep)
            dapMot.DeleteCommand = New System.Data.SqlClient.SqlCommand(strMot, cnnBDMot)
            strDatos = strMot
            Actualiza_datos()
            ' Linked CxpDepCta rows are deleted only after the department row itself was deleted.
            ' The audit entry is written whether or not this second delete succeeds.
            If bolActOk Then
                strMot = "DELETE CxpDepCta WHERE CxpDepCta_Cve = " & PreparaStr(intDep)
                dapMot.DeleteCommand = New System.Data.SqlClient.SqlCommand(strMot, cnnBDMot)
                strDatos = strMot
                Actualiza_datos()
                strMsg = txtCve.Text & " " & txtDes.Text
                strTipo = "B"
                strActividad = "Borra departamento:  " & strMsg
                Registra_seguridad()
                Beep()
            End If
        End If
        Inicializar_Campos()
    End Sub
    Private Sub Actualiza_datos()
        ' bolActOk starts False and becomes True only when ExecuteNonQuery returns without
        ' throwing. A statement that affects zero rows still counts as success.
        bolActOk = False
        Try
            cnnBDMot.ConnectionString = modstrcnnBDCxp
            cnnBDMot.Open()
            cmdDatos = New System.Data.SqlClient.SqlCommand(strDatos, cnnBDMot)
            cmdDatos.ExecuteNonQuery()
            bolActOk = True
        Catch et As Exception
            MessageBox.Show(et.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDMot.Close()
            cnnBDMot.Dispose()
        End Try
    End Sub
    Private Function ValidaDesc() As Boolean
        ' A description is rejected when it is empty or begins with a space. For example, "
        ' Ventas" fails even though it would be trimmed before saving.
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, "Debe ingresar una descripción")
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
            Return True
        End If
    End Function
    ''' <summary>
    ''' This resets the form to its initial state: only the key box is editable, no error marks are
    ''' shown, and both Save and Delete are disabled.
    ''' </summary>
    Private Sub Inicializar_Campos()
        txtCve.Text = ""
        txtDes.Text = ""
        txtCve.Enabled = True
        txtDes.Enabled = False
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtDes, "")
        GuardarToolStripButton.Enabled = False
        BorrarToolStripButton.Enabled = False
        txtCve.Focus()
    End Sub
    ''' <summary>
    ''' Blank input becomes the SQL literal NULL. Otherwise, single quotes are doubled and the value
    ''' is trimmed and quoted, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
    Public Sub Registra_seguridad()
        ' The audit entry is built from the logged-in user plus the type and activity strings set
        ' by the caller just before this call.
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()
    End Sub
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_Campos()
        Exhibe_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            intDep = txtCve.Text
        Catch errconv1 As Exception
            intDep = 0
        End Try
        If intDep = 0 Then
            Beep()
            MessageBox.Show("El número de departamento debe ser > 0", "No autorizado..", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Try
            ' The current grid row is remembered so it can be selected again after Exhibe_grid
            ' rebinds the data.
            intCRI = grdMot.CurrentRowIndex
        Catch errcri1 As Exception
            intCRI = 0
        End Try
        Proceso_grabar()
        Exhibe_grid()
        ' When the grid is empty after reloading, CurrentRowIndex is -1 and the selection is not
        ' restored. An out-of-range index is ignored by the Catch.
        If grdMot.CurrentRowIndex <> -1 Then
            Try
                grdMot.CurrentRowIndex = intCRI
                grdMot.UnSelect(intCRI)
                grdMot.Select(intCRI)
            Catch errbo1 As Exception
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        strMotX = txtCve.Text

        Try
            ' The key is parsed again from the text box, because a grid click sets only the text
            ' and may not update intDep.
            intDep = txtCve.Text
        Catch errconv1 As Exception
            intDep = 0
        End Try
        If intDep = 0 Then
            Beep()
            MessageBox.Show("El número de departamento debe ser > 0", "No autorizado..", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        Proceso_Borrar()
        Exhibe_grid()
        Cursor.Current = Cursors.Default
    End Sub

End Class
End Namespace
