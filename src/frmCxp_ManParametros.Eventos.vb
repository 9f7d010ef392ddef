' Event handlers and lookups for a parameter-maintenance form. On load it picks the program files
' folder, connects, reads the stored parameters and shows them. Each text box then filters
' keystrokes in KeyPress, pads or formats its value in KeyDown, and validates in TextChanged once
' its text reaches MaxLength. Validation either queries the database through Leer_Gpo, Leer_Sel
' and similar routines, which report back through shared flags such as bolExisteGpo, or checks for
' report files under strPF. Context-menu items open modal lookup forms whose chosen key comes back
' through module variables like modClaveBan and is copied into the box, so that box's TextChanged
' check runs as if typed.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Math

Namespace TelveNix
Partial Public Class frmCxp_ManParametros
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Eventos"

    ''' <summary>
    ''' Sets up the form in a fixed order. strPF must hold the program files folder before any
    ''' report path is built from it. The accounting connection is made before the parameters are
    ''' read, and they are read before Exhibe_parametros shows them. The cost-centre boxes and
    ''' description label are cleared afterwards so they start empty whatever the display step put
    ''' in them.
    ''' </summary>
    Private Sub frmCxp_ManParametros_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On a 64-bit processor the program files folder is taken from the (x86) variable. Every
        ' other architecture value falls back to the plain programfiles variable.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        ' This first logo is replaced further down when claseLogoSierra's picture loads without
        ' error, so it only stays if that later assignment throws.
        claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo


        ' Resets the shared colour counter each time the form opens.
        intColor = 0

        Conexion_a_Contabilidad()
        Leer_Parametros()
        ' Selects the first account entry before the parameters are exhibited, so the combo never
        ' starts with no selection.
        cmbCtaCnt.SelectedIndex = 0
        Exhibe_parametros()
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        lblDesc.Text = ""
        txtLicAlt.Text = modClaveLicenciaAlt

        'Obtine la información de ResizeForm'
        Dim formResize As claseResizeForm = New claseResizeForm
        ' Scales the controls using the shared mWidht and mHeight values, before the form is
        ' centred on the new size.
        formResize.ResizeForm(Me, mWidht, mHeight)
        '**********************************'

        'Centra el formulario en la pantalla'
        Me.CenterToScreen()
        '*******************************************'

        'Carga el icono en la parte superior izquierda y la imagen del formulario'
        Dim frm As New claseLogoSierra

        'Choose the logo.
        frm.clase_ExhibeLogo()

        'Display the logo on the form.
        Try
            ' Failures here are swallowed, so a missing logo or icon never stops the form from
            ' opening.
            Me.PicLogo.Image = frm.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = frm.clase_icon
        Catch ex As Exception

        End Try
        '***************************************************************************'

        txtDig.Focus()
    End Sub
    ''' <summary>
    ''' Enter or Down commits the value and moves focus to txtDig. Text that can't convert, such as
    ''' "-" alone or "1.2.3", becomes 0. For example "1234.5" is shown back as "1,234.5000"
    ''' (separators follow the current culture).
    ''' </summary>
    Private Sub txtTca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTca.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then

            Try
                ' Implicit conversion from the text; it throws on non-numeric input, which the
                ' Catch turns into zero.
                decTca = txtTca.Text
            Catch ex As Exception
                decTca = 0
            End Try

            txtTca.Text = Format(decTca, "#,##0.0000")

            txtDig.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they don't beep or insert anything; navigation for
    ''' them is done in KeyDown and KeyUp. Only digits, control keys, "." and "-" get through, so
    ''' decimals and negatives can be typed but letters can't.
    ''' </summary>
    Private Sub txtTca_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTca.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down accepts the number of document digits and sends focus to txtTca. Blank, zero
    ''' or anything above 12 becomes 8. The value is then shown with two digits, so "5" becomes "05"
    ''' and "15" becomes "08".
    ''' </summary>
    Private Sub txtDig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDig.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            ' Val of an empty box is 0, so a blank entry also takes the default of 8.
            If Val(txtDig.Text) = 0 Or Val(txtDig.Text) > 12 Then
                txtDig.Text = 8
            End If
            modintDigDoc = txtDig.Text
            txtDig.Text = Format(modintDigDoc, "00")
            txtTca.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Only digits and control keys are accepted, so the value can't be negative or fractional by
    ''' typing.
    ''' </summary>
    Private Sub txtDig_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDig.KeyPress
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
    ''' Up or Escape goes back to txtTca.
    ''' </summary>
    Private Sub txtDig_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDig.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtTca.Focus()
        End If
    End Sub
    Private Sub chkIntCnt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIntCnt.CheckedChanged
        If chkIntCnt.Checked Then
        Else
        End If
    End Sub
    ''' <summary>
    ''' The group is looked up only once its length equals MaxLength. Padding in KeyDown also raises
    ''' this event, so a short code like "7" is checked once it becomes "007". On a miss, focus
    ''' stays here and ErrorProv shows the message; setting an empty message clears the icon.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            ' Leer_Gpo sets bolExisteGpo and fills lblGpo; this handler only reads the flag.
            Leer_Gpo()
            If bolExisteGpo = False Then
                Beep()
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                txtGpo.Focus()
                Exit Sub
            End If
            ErrorProv.SetError(txtGpo, "")

            txtSel.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Left-pads with zeros to three characters, e.g. "7" becomes "007". An empty box is left as it
    ''' is.
    ''' </summary>
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) <> 0 Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            End If
        End If
    End Sub
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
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
    ''' Same pattern as the group box: once the text is full length, Leer_Sel decides via
    ''' bolExisteSel. On success focus jumps to txtTca, not to the next box in tab order.
    ''' </summary>
    Private Sub txtSel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSel.TextChanged
        If Len(txtSel.Text) = txtSel.MaxLength Then
            Leer_Sel()
            If bolExisteSel = False Then
                Beep()
                ErrorProv.SetError(txtSel, "No existe la selección")
                txtSel.Focus()
                Exit Sub
            End If
            ErrorProv.SetError(txtSel, "")

            txtTca.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Left-pads with zeros to three characters, e.g. "42" becomes "042".
    ''' </summary>
    Private Sub txtSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSel.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtSel.Text) <> 0 Then
                txtSel.Text = StrDup(3 - Len(txtSel.Text), "0") & txtSel.Text
            End If
        End If
    End Sub
    Private Sub txtSel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSel.KeyPress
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
    ''' Checks that a statement report file exists for the typed code. Code "001" gives the path
    ''' strPF + strDirZalvirio + strDirCxp + "\EdoCta001.rpt". Only when the file is found does
    ''' focus move on to txtRec.
    ''' </summary>
    Private Sub txtForFac_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForFac.TextChanged
        If Len(txtForFac.Text) = txtForFac.MaxLength Then
            strArchivo = strPF + strDirZalvirio + strDirCxp + "\EdoCta" + txtForFac.Text + ".rpt"
            If File.Exists(strArchivo) Then
                ErrorProv.SetError(txtForFac, "")
                txtRec.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtForFac, "No existe estado de cuenta")
                txtForFac.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike the group box, an empty entry becomes "000" here, so a code is always present once
    ''' Enter is pressed.
    ''' </summary>
    Private Sub txtForFac_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForFac.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtForFac.Text) <> 0 Then
                txtForFac.Text = StrDup(3 - Len(txtForFac.Text), "0") & txtForFac.Text
            Else
                txtForFac.Text = "000"
            End If
        End If
    End Sub
    Private Sub txtForFac_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtForFac.KeyPress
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
    ''' Up or Escape goes back to the selection box.
    ''' </summary>
    Private Sub txtForFac_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtForFac.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtSel.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same file check as the statement box, but for "\Recibo" + code + ".rpt". When found, focus
    ''' moves to the bank box.
    ''' </summary>
    Private Sub txtRec_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRec.TextChanged
        If Len(txtRec.Text) = txtForFac.MaxLength Then
            strArchivo = strPF + strDirZalvirio + strDirCxp + "\Recibo" + txtRec.Text + ".rpt"
            If File.Exists(strArchivo) Then
                ErrorProv.SetError(txtRec, "")
                txtBan.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtRec, "No existe recibo")
                txtRec.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pads to three digits. Empty input becomes "000", which raises TextChanged and checks for
    ''' Recibo000.rpt.
    ''' </summary>
    Private Sub txtRec_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRec.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtRec.Text) <> 0 Then
                txtRec.Text = StrDup(3 - Len(txtRec.Text), "0") & txtRec.Text
            Else
                txtRec.Text = "000"
            End If
        End If
    End Sub
    Private Sub txtRec_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRec.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtRec_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRec.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtForFac.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Validates the bank key through Leer_Banco and bolExisteBan once the full length is typed. A
    ''' valid bank sends focus to txtPolAbo.
    ''' </summary>
    Private Sub txtBan_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBan.TextChanged
        If Len(txtBan.Text) = txtBan.MaxLength Then
            Leer_Banco()
            If bolExisteBan = False Then
                ErrorProv.SetError(txtBan, "No existe el Banco")
                Beep()
                txtBan.Focus()
                Exit Sub
            End If
            ErrorProv.SetError(txtBan, "")
            txtPolAbo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Banks are padded to two characters, e.g. "3" becomes "03". An empty box just keeps focus.
    ''' </summary>
    Private Sub txtBan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBan.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtBan.Text) <> 0 Then
                txtBan.Text = StrDup(2 - Len(txtBan.Text), "0") & txtBan.Text
            Else
                txtBan.Focus()
            End If
        End If
    End Sub
    Private Sub txtBan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBan.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtBan_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBan.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtRec.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Validates the charge policy type when the box is full. Two blanks are rejected straight
    ''' away. The database check and the update of modPolCar happen only when staCnx is "1";
    ''' otherwise the text stays and modPolCar is left unchanged. Clearing the text re-raises this
    ''' event with length 0, which does nothing, so no loop follows.
    ''' </summary>
    Private Sub txtPolCar_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPolCar.TextChanged
        If Len(txtPolCar.Text) = txtPolCar.MaxLength Then
            If txtPolCar.Text = "  " Then
                Beep()
                ErrorProv.SetError(txtPolCar, "No existe el tipo de póliza")
                txtPolCar.Text = ""
                txtPolCar.Focus()
                Exit Sub
            End If
            ErrorProv.SetError(txtPolCar, "")

            If staCnx = "1" Then
                strTipoPol = txtPolCar.Text
                Leer_TipPol()
                ' The label is filled before the existence test, so it shows whatever name
                ' Leer_TipPol left in strNomTipoPol.
                lblPolCar.Text = strNomTipoPol
                ' If uppercasing changes the text, this assignment raises TextChanged again, and
                ' that nested run repeats the lookup with the uppercase code before this one
                ' continues.
                txtPolCar.Text = txtPolCar.Text.ToUpper
                If bolExisteTipPol = False Then
                    Beep()
                    ErrorProv.SetError(txtPolCar, "No existe el tipo de póliza")
                    txtPolCar.Text = ""
                    txtPolCar.Focus()
                    Exit Sub
                Else
                    modPolCar = txtPolCar.Text
                    ErrorProv.SetError(txtPolCar, "")
                    txtTca.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down moves on to the credit policy box; no padding is applied to policy types.
    ''' </summary>
    Private Sub txtPolCar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPolCar.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            txtPolAbo.Focus()
        End If
    End Sub
    Private Sub txtPolCar_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPolCar.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtBan.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Mirror of the charge policy check, storing the accepted code in modPolAbo. Blanks are
    ''' rejected, and the lookup only runs when staCnx is "1".
    ''' </summary>
    Private Sub txtPolAbo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPolAbo.TextChanged
        If Len(txtPolAbo.Text) = txtPolAbo.MaxLength Then
            If txtPolAbo.Text = "  " Then
                Beep()
                ErrorProv.SetError(txtPolAbo, "No existe el tipo de póliza")
                txtPolAbo.Text = ""
                txtPolAbo.Focus()
                Exit Sub
            End If
            ErrorProv.SetError(txtPolAbo, "")

            If staCnx = "1" Then
                strTipoPol = txtPolAbo.Text
                Leer_TipPol()
                lblPolAbo.Text = strNomTipoPol
                ' Uppercasing can re-raise TextChanged, so the lookup may run twice for lowercase
                ' input.
                txtPolAbo.Text = txtPolAbo.Text.ToUpper
                If bolExisteTipPol = False Then
                    Beep()
                    ErrorProv.SetError(txtPolAbo, "No existe el tipo de póliza")
                    txtPolAbo.Text = ""
                    txtPolAbo.Focus()
                    Exit Sub
                Else
                    modPolAbo = txtPolAbo.Text
                    ErrorProv.SetError(txtPolAbo, "")
                    txtTca.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtPolAbo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPolAbo.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            txtIva.Focus()
        End If
    End Sub
    Private Sub txtPolAbo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPolAbo.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtBan.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter or Down parses the rate and moves to txtTca. Bad input becomes 0. There is no
    ''' thousands separator in this format, so 16 is shown as "16.0000".
    ''' </summary>
    Private Sub txtIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then

            Try
                decIva = txtIva.Text
            Catch ex As Exception
                decIva = 0
            End Try

            txtIva.Text = Format(decIva, "##0.0000")

            txtTca.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Accepts digits, control keys, "." and "-", the same set as txtTca.
    ''' </summary>
    Private Sub txtIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtIva_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyUp
        If e.KeyCode = Keys.Escape Or e.KeyCode = Keys.Up Then
            txtPolAbo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Once the full key is typed, Leer_Almacen runs and focus moves to txtTca whatever the lookup
    ''' found; no error is set here.
    ''' </summary>
    Private Sub txtAlm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlm.TextChanged
        If Len(txtAlm.Text) = txtAlm.MaxLength Then
            Leer_Almacen()
            txtTca.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Pads to three digits, e.g. "12" becomes "012". An empty box keeps focus.
    ''' </summary>
    Private Sub txtAlm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtAlm.Text) <> 0 Then
                txtAlm.Text = StrDup(3 - Len(txtAlm.Text), "0") & txtAlm.Text
            Else
                txtAlm.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Chr(27) is the Escape character, the same key the other boxes compare through Keys.Escape.
    ''' </summary>
    Private Sub txtAlm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlm.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtAlm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtIva.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens the bank lookup modally. An empty modClaveBan means nothing was picked. Otherwise the
    ''' key is copied in, which runs txtBan's TextChanged check. Focus is then set to txtTca,
    ''' overriding any move that check made.
    ''' </summary>
    Private Sub cmnuConCatCen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuConCatCen.Click
        Dim ofrmConBan As New frmCxp_ConsultarBancos

        ofrmConBan.ShowDialog()
        If modClaveBan = "" Then
            txtBan.Focus()
            Exit Sub
        Else
            txtBan.Text = modClaveBan
            txtTca.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Opens the warehouse lookup; an empty modClaveAlm leaves the box unchanged and focused.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim ofrmConAlm As New frmCxp_ConsultaAlmacen

        ofrmConAlm.ShowDialog()
        If modClaveAlm = "" Then
            txtAlm.Focus()
            Exit Sub
        Else
            ' Raises TextChanged, which looks the warehouse up as typing it does.
            txtAlm.Text = modClaveAlm
        End If
    End Sub
    ''' <summary>
    ''' After adding a warehouse the user is returned to the warehouse box to enter or look up the
    ''' key.
    ''' </summary>
    Private Sub mnuAltAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltAlm.Click
        Dim ofrmAltAlm As New frmCxp_AltaAlmacen
        ofrmAltAlm.ShowDialog()
        txtAlm.Focus()
    End Sub
    ''' <summary>
    ''' Group lookup: the chosen key goes into txtGpo, which triggers Leer_Gpo, and then focus lands
    ''' on the selection box.
    ''' </summary>
    Private Sub cmnuGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click
        Dim ofrmConGpo As New frmCxp_ConsultarGrupos

        ofrmConGpo.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
            Exit Sub
        Else
            txtGpo.Text = modClaveGpo
            txtSel.Focus()
        End If
    End Sub
    ''' <summary>
    ''' modAc is reset to 0 before the selection dialog opens. A picked key is copied into txtSel,
    ''' and focus then goes to the statement box.
    ''' </summary>
    Private Sub mnuConSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConSel.Click
        modAc = 0
        Dim ofrmConSel As New frmCxp_ConsultarSelecciones

        ofrmConSel.ShowDialog()
        If modClaveSel = "" Then
            txtSel.Focus()
            Exit Sub
        Else
            txtSel.Text = modClaveSel
            txtForFac.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Policy-type lookup for the charge box. modPolCar is set directly from the dialog result,
    ''' because the TextChanged path only stores it when staCnx is "1" and the lookup succeeds.
    ''' </summary>
    Private Sub mnuConTipPol2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConTipPol2.Click
        Dim ofrmConTipPol As New frmCxp_ConsultarTipPol

        ofrmConTipPol.ShowDialog()
        If modClaveTipPol = "" Then
            txtPolCar.Focus()
            Exit Sub
        Else
            txtPolCar.Text = modClaveTipPol
            modPolCar = txtPolCar.Text
            txtPolAbo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same dialog for the credit box; modPolAbo is set directly for the same reason, and focus
    ''' moves to txtIva.
    ''' </summary>
    Private Sub cmnuConTipPol_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuConTipPol.Click
        Dim ofrmConTipPol As New frmCxp_ConsultarTipPol

        ofrmConTipPol.ShowDialog()
        If modClaveTipPol = "" Then
            txtPolAbo.Focus()
            Exit Sub
        Else
            txtPolAbo.Text = modClaveTipPol
            modPolAbo = txtPolAbo.Text
            txtIva.Focus()
        End If
    End Sub

#End Region

#Region "Funciones y procedimientos"

    ''' <summary>
    ''' Looks up txtGpo in OpeGpo by key and puts the trimmed second column into strGpoDes and
    ''' lblGpo. bolExisteGpo ends True only when a row is read, and stays False on no rows or on any
    ''' database error, which is shown in a message box.
    ''' </summary>
    Private Sub Leer_Gpo()
        'Inicializa el valor que determina si el grupo está en la BD
        bolExisteGpo = False

        Try
            'Conexión con la BD, su apertura y el establecimiento del 
            'nombre de la BD específica.
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            ' The shared connection gets its string each time, since it is closed and disposed in
            ' Finally at the end of every call.
            cnnBDOpeGpo.Open()

            'Asignación de la cadena de lectura y recuperación 
            'de datos
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            ' The key is passed as a parameter, so quotes or other characters in the text reach
            ' the server as data.
            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            cmdGpo.Parameters.AddWithValue("@Clave", txtGpo.Text)

            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpeGpo)
            dapGpo.SelectCommand.Parameters.AddWithValue("@Clave", txtGpo.Text)
            ' Only the first matching row is read; further rows with the same key are ignored.
            darGpo = cmdGpo.ExecuteReader

            If darGpo.HasRows = True Then
                'Se asigna un valor inicial a la variable donde se asignará
                'un valor a partir de la información leída en la tabla de 
                'Grupos.
                If darGpo.Read() Then
                    Try
                        ' GetString throws if column 1 is null or not text; the group still counts
                        ' as existing, just with an empty description.
                        strGpoDes = darGpo.GetString(1).Trim
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                        lblGpo.Text = ""
                        strGpoDes = ""
                    End Try

                    lblGpo.Text = strGpoDes

                    'El grupo si está en la BD
                    bolExisteGpo = True
                End If
            End If

        Catch ex As Exception
            'Despliega el mensaje de error generado
            MessageBox.Show(ex.Message.ToString)
        Finally
            'Se liberan los objetos usados en la lectura.
            cmdGpo.Dispose()
            ' Cleanup runs whether or not the query succeeded. The reader is closed only if it was
            ' created, then the connection is closed and disposed.
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same lookup as Leer_Gpo against OpeSel for txtSel, setting strSelDes, lblSel and
    ''' bolExisteSel. The difference is that a failure reading the description is silent rather than
    ''' shown in a message box.
    ''' </summary>
    Private Sub Leer_Sel()
        'Inicializa el valor que determina si la sel está en la BD
        bolExisteSel = False

        Try
            'Conexión con la BD, su apertura y el establecimiento del 
            'nombre de la BD específica.
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()

            'Asignación de la cadena de lectura y recuperación 
            'de datos
            strSel = "SELECT * FROM OpeSel WHERE OpeSel_Clave = @Clave"
            cmdSel = New SqlCommand(strSel, cnnBDOpeSel)
            cmdSel.Parameters.AddWithValue("@Clave", txtSel.Text)

            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)
            dapSel.SelectCommand.Parameters.AddWithValue("@Clave", txtSel.Text)
            darSel = cmdSel.ExecuteReader

            If darSel.HasRows = True Then
                'Se asigna un valor inicial a la variable donde se asignará
                'un valor a partir de la información leída en la tabla de 
                'Sels.
                If darSel.Read() Then
                    Try
                        ' A null or non-text column 1 leaves an empty description but still marks
                        ' the selection as found.
                        strSelDes = darSel.GetString(1).Trim
                    Catch ex As Exception
                        strSelDes = ""
                    End Try

                    lblSel.Text = strSelDes

                    'La sel si está en la BD
                    bolExisteSel = True
                End If
            End If

        Catch ex As Exception
            'Despliega el mensaje de error generado
            MessageBox.Show(ex.Message.ToString)
        Finally
            'Se liberan los objetos usados en la lectura.
            cmdSel.Dispose()
            ' Releases the command, adapter, reader and connection in the same order as Leer_Gpo,
            ' so the next call can reopen cnnBDOpeSel.
            dapSel.Dispose()
            If darSel IsNot Nothing Then darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

#End Region

End Class
End Namespace
