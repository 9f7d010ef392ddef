' A Windows Forms screen for adding, renaming or deleting location records in the CntCec table.
' The user types a numeric key, which is turned into a stored key in strCc and looked up by
' Leer_CenCosto; whether the record was found, kept in bolExisteCec, then decides whether saving
' runs an UPDATE or an INSERT. Every database write goes through Actualiza_datos, which runs the
' SQL left in strDatos and reports failure in bolError. Successful writes are logged through
' Registra_seguridad, and Proceso_cancelar returns the form to key entry.
Imports System.Data
Imports System.Data.SqlClient
Imports dllActualizaBDCnt.clsActualizaBDCnt
Namespace TelveNix
Public Class frmCxp_AltaLoc


#Region " Código generado por el Diseñador de Windows Forms "
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCntTrans As New SqlClient.SqlConnection
    Dim dapCec As New SqlClient.SqlDataAdapter
    Dim cmdCec As New SqlClient.SqlCommand
    Dim darCec As SqlClient.SqlDataReader
    Dim davCec As New DataView
    Dim dasCec As New DataSet
    Dim strCec As String
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim bolExisteCec As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim MsgErr(10) As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim strCc As String
    Dim claRegSeg As New claseRegistraSeguridad
#End Region


    ''' <summary>
    ''' Starts with the description box and the action buttons disabled, so nothing can be saved
    ''' until a key has been accepted. Failures while loading the logo or the icon are ignored, and
    ''' the form still opens.
    ''' </summary>
    Private Sub frmCxp_AltaLoc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveCnt = ""
        strCec = ""
        Msg_Error()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        Dim objResizeForm As New claseResizeForm
        objResizeForm.ResizeForm(Me, mWidht, mHeight)

        Me.CenterToScreen()

        Dim objLogoSierra As New claseLogoSierra()

        objLogoSierra.clase_ExhibeLogo()

        Try
            Me.PicLogo.Image = objLogoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = objLogoSierra.clase_icon
        Catch ex As Exception

        End Try

        txtCc.Focus()
    End Sub

    ''' <summary>
    ''' Clears both text boxes after the form has closed.
    ''' </summary>
    Private Sub frmCxp_AltaLoc_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Inicializar_camposTxt()
        txtCc.Focus()
    End Sub

    Private Sub txtCc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc.TextChanged
        'Si se completó el código , asignar la descripción
        If Len(txtCc.Text) = txtCc.MaxLength Then
            ' For example, "051" gives Val 51 and is rejected, and the key box stays editable.
            ' "012" is accepted, translated to "062", looked up, and the key box is then locked.
            If Val(txtCc.Text) > 50 Then
                Beep()
                ErrorProv.SetError(txtCc, "Sólo se permiten 50 departamentos")
                txtCc.Focus()
            Else
                ErrorProv.SetError(txtCc, "")
                Asignar_strCC()
                Proceso_claveCec()
                txtCc.Enabled = False
                txtDesc.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc.KeyDown
        ' Len is used as a Boolean here, so any non-empty text counts as True. Padding "7" gives
        ' "007", and that change fires TextChanged again.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            'Si el lugar está en blanco no procede el cambio de ceros
            If Len(txtCc.Text) Then
                txtCc.Text = StrDup(3 - Len(txtCc.Text), "0") + txtCc.Text
            Else
                txtCc.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc.KeyPress
        ' Swallows Enter, Tab and Escape so they insert no character. Apart from those, only
        ' digits and control keys such as Backspace get through.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then

            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtDesc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyUp
        ' Up or Escape in the description drops the current entry and sends the user back to the
        ' key box.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub

    Private Sub cmnuConCatCen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuConCatCen.Click
        ' Opens the lookup as a modal dialog. After it closes, a non-empty modClaveCec is copied
        ' into the key box, which runs the TextChanged lookup.
        Dim obj As New frmCxp_ConsultarLoc
        obj.ShowDialog()

        If modClaveCec = "" Then
            txtCc.Focus()
        Else
            txtCc.Text = modClaveCec
            txtDesc.Focus()
        End If

    End Sub

    'Inicializar los elemento de los capos TXT
    Private Sub Inicializar_camposTxt()
        txtCc.Text = ""
        txtDesc.Text = ""
        ' Only the description's error marker is cleared; any marker on txtCc stays until
        ' TextChanged clears it.
        ErrorProv.SetError(txtDesc, "")
    End Sub

    'Activa o inactiva los campos y botones
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDesc.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        BorrarToolStripButton.Enabled = bolValor
    End Sub

    'Proceso una vez proporcionada la clave de la localización
    Private Sub Proceso_claveCec()
        ' The fields are enabled before the read, so they stay enabled even if the lookup fails.
        ActivarInactivar_campos(True)
        Leer_CenCosto()
        txtDesc.Focus()
    End Sub

    ' ********************************************************************
    '
    ' Leo la tabla de localizaciones para determinar si es alta o cambio
    ' 
    '
    ' *********************************************************************
    Private Sub Leer_CenCosto()
        Try

            ' The flag is reset first, so a failed query treats the key as a new record.
            bolExisteCec = False

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCec = "SELECT * FROM CntCec WHERE CntCec_Clave = @Clave"
            cmdCec = New SqlClient.SqlCommand(strCec, cnnBDCnt)
            ' Looks up strCc, the translated key, not the text the user typed.
            cmdCec.Parameters.AddWithValue("@Clave", PreparaStr(strCc))
            dapCec.SelectCommand = New SqlClient.SqlCommand(strCec, cnnBDCnt)
            darCec = cmdCec.ExecuteReader

            If darCec.HasRows AndAlso darCec.Read Then
                Try
                    ' Reads the description by its column position, so the table's second column
                    ' must hold the name. The INSERT in Proceso_grabar relies on the same column
                    ' order. If the read fails, for example because the value is NULL, the
                    ' description box is left as it was.
                    txtDesc.Text = darCec.GetString(1).Trim
                Catch ex As Exception
                End Try

                bolExisteCec = True
            End If

        Catch expSQL As Exception
            MessageBox.Show(expSQL.Message.ToString)
        Finally
            cmdCec.Dispose()
            dapCec.Dispose()
            If darCec IsNot Nothing Then darCec.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    'Procedimiento para grabar una localización
    Private Sub Proceso_grabar()


        ' A blank description, or one starting with a space, stops the save before any database
        ' work and leaves the form as it is.
        If Not ValidaDesc() Then
            txtDesc.Focus()
            Exit Sub
        End If

        Try

            ' bolExisteCec comes from the last Leer_CenCosto call, so the lookup must have run for
            ' the current key.
            If bolExisteCec Then
                ' Se trata de una modificación(UPDATE)
                strCec = "UPDATE CntCec SET CntCec_Nombre = @Nombre WHERE CntCec_Clave = @Clave"
                dapCec.UpdateCommand = New SqlClient.SqlCommand(strCec, cnnBDCnt)
                strDatos = strCec
                Actualiza_datos(New SqlClient.SqlParameter("@Nombre", PreparaStr(txtDesc.Text)), _
                                New SqlClient.SqlParameter("@Clave", PreparaStr(strCc)))
                ' On failure this exits without resetting, so the user's entries stay on screen
                ' for another try.
                If bolError Then Exit Sub
                strTipo = "M"
                ' The audit text uses the key as typed, while the database uses the translated
                ' strCc.
                strActividad = "Modificación: " & "Localización, " & txtCc.Text & ", " & txtDesc.Text
                Registra_seguridad()
                Beep()
            Else
                ' Se trata de un alta(INSERT)
                bolExisteCec = True
                strCec = "INSERT INTO CntCec VALUES (@Clave,@Nombre)"
                dapCec.InsertCommand = New SqlClient.SqlCommand(strCec, cnnBDCnt)
                strDatos = strCec
                Actualiza_datos(New SqlClient.SqlParameter("@Clave", PreparaStr(strCc)), _
                                New SqlClient.SqlParameter("@Nombre", PreparaStr(txtDesc.Text)))
                If bolError Then
                    bolExisteCec = False
                    Exit Sub
                End If
                strTipo = "A"
                strActividad = "Alta: " & "Localización, " & txtCc.Text & ", " & txtDesc.Text
                Registra_seguridad()
                Beep()
            End If
        Catch expSQL As Exception
            ' Reports through the VB Err object rather than the caught exception. After this
            ' message, the form is still reset below.
            MessageBox.Show("Error al grabar cliente: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCec.Dispose()
        End Try
        ' The form is reset unless the database statement failed.
        Proceso_cancelar()
    End Sub

    'Regresa a la inicialización del Form
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtCc.Enabled = True
        txtCc.Focus()
    End Sub

    'Procedimiento para borrar una localización
    Private Sub Proceso_borrar()
        ' Message 1 asks for confirmation. Its DialogResult is compared with MsgBoxResult.Yes,
        ' which has the same value, 6.
        intMensaje = 1
        Exhibe_mensaje()
        If Respuesta = MsgBoxResult.Yes Then
            Try
                ' Se trata de un borrar(DELETE)
                strCec = "DELETE CntCec WHERE CntCec_Clave = @Clave"
                dapCec.DeleteCommand = New SqlClient.SqlCommand(strCec, cnnBDCnt)
                strDatos = strCec
                Actualiza_datos(New SqlClient.SqlParameter("@Clave", PreparaStr(strCc)))
                ' A failed delete exits without resetting, as in Proceso_grabar. Answering No
                ' skips the delete and only resets the form.
                If bolError Then Exit Sub
                strTipo = "B"
                strActividad = "Baja: " & "Localización, " & txtCc.Text & ", " & txtDesc.Text
                Registra_seguridad()
                Beep()
            Catch expSQL As Exception
                MessageBox.Show(expSQL.Message.ToString)
            Finally
                dapCec.Dispose()
            End Try
        End If
        Proceso_cancelar()
    End Sub

    ' *******************************************************
    ' EJECUTA EL QUERY PASADO POR 'strDatos' PARA LA 
    ' ACTUALIZACIÓN DE LOS DATOS 
    ' ********************************************************
    Private Sub Actualiza_datos(ByVal ParamArray parametros() As SqlClient.SqlParameter)
        Try
            bolError = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' Runs whatever statement is in strDatos, so callers must set strDatos before calling.
            ' Errors are shown here and reported to the caller through bolError.
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            ' A new command is built on every call, so the parameters passed in belong to this
            ' command only.
            cmdDatos.Parameters.AddRange(parametros)
            cmdDatos.ExecuteNonQuery()
        Catch expSQL As Exception
            bolError = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    'Mensajes de Error
    Private Sub Msg_Error()
        ' Only MsgErr(0) is read in this form. The array has eleven slots, and eight of them are
        ' filled.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    Private Function ValidaDesc() As Boolean
        ' Rejects empty text and text that starts with a space. For example, " Norte" is rejected,
        ' while "Norte " passes and is trimmed by PreparaStr.
        If txtDesc.Text = "" Or Len(txtDesc.Text) = 0 Or Mid(txtDesc.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDesc, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDesc, "")
            Return True
        End If
    End Function


    ''' <summary>
    ''' Returns Object so that a blank value can be sent as DBNull, which stores NULL. Any other
    ''' value is sent trimmed.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object

        If strValor.Trim = "" Then Return DBNull.Value
        Return strValor.Trim

    End Function

    ' *********************************************************************
    '
    ' Mensaje que se exhibe para validar las acciones del usuario
    ' Se lee un valor entero indicando el número del mensaje a exhibir
    ' 
    ' *********************************************************************
    Private Sub Exhibe_mensaje()
        ' Only message 1 stores its answer in Respuesta; message 2 leaves Respuesta unchanged.
        Select Case intMensaje
            Case 1 : Respuesta = MessageBox.Show("Desea borrar el registro?", _
                                            "Aviso!", MessageBoxButtons.YesNo, _
                                            MessageBoxIcon.Exclamation)
            Case 2 : MessageBox.Show("El registro está relacionado", _
                                            "Opción no permitida!", MessageBoxButtons.OK, _
                                            MessageBoxIcon.Exclamation)
        End Select
    End Sub

    'Asigna el valor de la Cc a strCC
    Private Sub Asignar_strCC()
        ' Translates the entered key into the stored key. "050" becomes "100", and keys starting
        ' "00" to "04" have five added to the first two digits, so "003" becomes "053" and "049"
        ' becomes "099". Any three-digit key of 050 or less that TextChanged accepts matches one
        ' of these cases.
        Dim cc As String
        cc = txtCc.Text
        If cc = "050" Then
            strCc = "100"
            Exit Sub
        End If

        Dim iniCc As String
        iniCc = Mid(txtCc.Text, 1, 2)
        If iniCc = "00" Then
            strCc = "05" + Mid(txtCc.Text, 3, 1)
        ElseIf iniCc = "01" Then
            strCc = "06" + Mid(txtCc.Text, 3, 1)
        ElseIf iniCc = "02" Then
            strCc = "07" + Mid(txtCc.Text, 3, 1)
        ElseIf iniCc = "03" Then
            strCc = "08" + Mid(txtCc.Text, 3, 1)
        ElseIf iniCc = "04" Then
            strCc = "09" + Mid(txtCc.Text, 3, 1)
        End If
    End Sub

    ''' <summary>
    ''' Exceptions that escape the save are ignored, and the form stays as it was.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Try
            Proceso_grabar()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' "Nuevo" only discards the current entry and returns to the key box.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Proceso_cancelar()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        ' Any confirmation, error message and reset are handled inside Proceso_borrar.
        Proceso_borrar()
    End Sub
End Class
End Namespace
