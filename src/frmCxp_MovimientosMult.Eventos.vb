' Event handlers for a Windows form that records a supplier charge split into numbered
' installments, optionally preceded by an advance. The user moves through the form in a fixed
' order: supplier, movement type, advance document and amount, then installment count, amount and
' due dates. Each code box runs its database check once its text reaches full length, and Enter
' pads a short entry with leading zeros so that check fires. Proceso_GrabarCargosMultiples then
' confirms with the user, saves the advance and each installment with its own due date, writes an
' activity entry and clears the form. The handlers share state through form-level fields such as
' strNatu, intDias, strClave and decImp.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Namespace TelveNix
Partial Public Class frmCxp_MovimientosMult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Setup runs in a fixed order. The connection is opened and the combos are filled before any
    ''' SelectedIndex is set, so cmbNum must already hold at least 12 items when index 11 is chosen.
    ''' The program files folder is picked by processor architecture, so a 64-bit machine gets the
    ''' x86 folder.
    ''' </summary>
    Private Sub frmCxp_MovimientosMult_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ruta utilizada para esta aplicación
        strPf = Environment.GetEnvironmentVariable("processor_architecture")
        ' The variable reports "AMD64" on a 64-bit system, where 32-bit programs are installed
        ' under the x86 program files folder.
        If strPf = "AMD64" Then
            strPf = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = Environment.GetEnvironmentVariable("programfiles")
        End If
        'Exhibe el logo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        Msg_Error()
        'abre conexiones a contabilidad
        Conexion_a_Contabilidad()
        'cargar combos para facilitar ingreso
        Cargar_cmbNum()
        Cargar_cmbNumA()
        Cargar_cmbDias()
        'inicializar campos
        Inicializar_Campos()
        'carga controles de la base de datos
        Carga_controles()
        'verifica permisos de altas en ayuda ed catalogos
        Autoriza_Opciones()
        'desactiva botón de consulta de catalogos
        NuevoToolStripButton.Enabled = False
        ' intLoad ends at 1 once the defaults are set.
        intLoad = 0
        intLoad = 1
        cmbNum.SelectedIndex = 11
        cmbNumA.SelectedIndex = 0
        cmbNumA.Enabled = False
        txtDoc.Enabled = False
        txtPrv.Enabled = True
        ' Resizing runs before CenterToScreen, so the window is centred at its final size.
        Dim ResizeForm As New claseResizeForm()
        ResizeForm.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        'exhibe logos
        Dim claLogo As New claseLogoSierra()
        claLogo.clase_ExhibeLogo()
        ' A failure here is ignored, which keeps the logo already set from claExhibeLogo.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        ' If no icon is available the form keeps its default icon.
        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try

        txtPrv.Focus()
    End Sub


    Private Sub frmCxp_MovimientosMult_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
    End Sub

    ''' <summary>
    ''' Checks the fields, validates the document number against the movement's nature in strNatu,
    ''' and asks for confirmation. On Yes it saves the advance and then each installment, logs the
    ''' activity and resets the form. Any failed check returns early with nothing saved.
    ''' </summary>
    Private Sub Proceso_GrabarCargosMultiples()
        ' Cleared first, so Imprimir prints only what this call saves.
        Respuesta = DialogResult.No
        If ValidaCampos() = False Then Exit Sub
        ' The amounts and the rate are read from the boxes as Enter reads them, so a value typed
        ' without Enter is saved as shown.
        Try : decImp = txtImp.Text : Catch ex As Exception : decImp = 0 : End Try
        If txtImpA.Text <> "" Then
            ' A blank advance box leaves decImpA at whatever value it already held.
            Try : decImpA = txtImpA.Text : Catch ex As Exception : decImpA = 0 : End Try
        End If
        ' An unreadable rate or a rate of zero becomes 1, the same rule txtTca_KeyDown applies.
        Try : decTca = txtTca.Text : Catch ex As Exception : decTca = 1 : End Try
        If decTca = 0 Then decTca = 1
        ' These key values are replaced before anything is written, once the user confirms.
        strNum = cmbNum.SelectedItem
        strClave = txtDoc.Text.Trim & strNum
        strDocX = txtDoc.Text
        ' Nature "0" needs the document to already exist for this supplier. Nature "1" needs the
        ' number to be unused by every supplier. For any other nature no check is made.
        Select Case strNatu
            Case "0"
                strDoc = "SELECT * FROM vwDoc " & _
                            "WHERE aDoc = " & PreparaStr(txtDocA.Text.Trim()) & _
                            " AND aPrv = " & PreparaStr(txtPrv.Text)
                Leer_Doc()
                If bolExisteDoc = False Then
                    Beep()
                    ErrorProv.SetError(txtDoc, "El documento_numero_proveedor no existe")
                    txtDoc.Focus()
                    Exit Sub
                Else
                End If
            Case "1"
                strDoc = "SELECT * FROM vwDoc " & _
                                    "WHERE aDoc = " & PreparaStr(txtDocA.Text.Trim())
                Leer_Doc()
                If bolExisteDoc = True Then
                    Beep()
                    ErrorProv.SetError(txtDoc, "El documento ya existe")
                    txtDoc.Focus()
                    Exit Sub
                Else
                End If
        End Select
        ' Two confirmation texts are used. With an advance the count shown is one higher, so 12
        ' installments plus an advance is reported as 13 documents.
        If txtImpA.Text = "" Then
            intDocs = Val(cmbNum.SelectedItem.ToString)
            Respuesta = MessageBox.Show("Esta solicitando registrar: " & vbCr & txtPrv.Text & " " & lblPrv.Text & "  -  " & dtpFec.Value.ToShortDateString & vbCr & vbCr & cmbNum.SelectedItem.ToString & " Documentos de " & txtImp.Text & ", con vencimiento a partir del " & dtpVen.Value.ToShortDateString & "." & vbCr & "Sin anticipo.", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        Else
            intDocs = Val(cmbNum.SelectedItem.ToString) + 1
            Respuesta = MessageBox.Show("Esta solicitando registrar " & intDocs & " Documentos:" & vbCr & vbCr & txtPrv.Text & " " & lblPrv.Text & "  -  " & dtpFec.Value.ToShortDateString & vbCr & "Anticipo por " & txtImpA.Text & ", " & "con vencimiento el " & dtpVenA.Value.ToShortDateString & ", y" & vbCr & cmbNum.SelectedItem.ToString & " Documentos de " & txtImp.Text & ", con vencimientos a partir del " & dtpVen.Value.ToShortDateString & ".", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        End If
        ' intDocum keeps the confirmed total for the activity text, because intDocs is reset below
        ' to the installment count alone.
        intDocum = intDocs
        If Respuesta = MsgBoxResult.Yes Then
            strClavePol = ""
            ' strNumA was taken from cmbNumA when the advance number reached full length. The key is
            ' supplier + document + number, as the other movement screens build it.
            strClave = txtPrv.Text.Trim & txtDocA.Text.Trim & strNumA
            'grabar anticipo
            If txtImpA.Text <> "" Then
                ' Dates are passed to the save routines as yyyyMMdd strings: strFechaG is the
                ' posting date and strFechaG2 is the due date.
                strFechaG = Format(CDate(dtpFecA.Text), "yyyyMMdd").ToString
                strFechaG2 = Format(CDate(dtpVenA.Text), "yyyyMMdd").ToString
                Grabar_DocA()
            End If
            intDocs = Val(cmbNum.SelectedItem.ToString)
            datFec = dtpFec.Value.Date
            datVen = dtpVen.Value.Date
            ' Every installment shares the posting date from dtpFec; only the due date changes
            ' inside the loop.
            strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
            For intDoc = 1 To intDocs
                ' Two-digit suffix for the installment number, so 7 becomes "07" and the key is
                ' the supplier and the document number followed by "07".
                strNumTem = StrDup(2 - Len(intDoc.ToString), "0") & intDoc.ToString
                strClave = txtPrv.Text.Trim & txtDoc.Text.Trim & strNumTem
                strDesc = lblTip.Text.Trim & " " & txtDoc.Text.Trim & "/" & strNumTem & " " & lblPrv.Text.Trim
                ' Month method: installment n falls n-1 months after dtpVen. AddMonths clamps to
                ' the end of a shorter month, so a due date on the 31st gives the 30th or an
                ' earlier last day in those months.
                If rad1.Checked = True Then
                    datTem = datVen.AddMonths(intDoc - 1)
                    strFechaG2 = Format(datTem.Date, "yyyyMMdd").ToString
                Else
                    ' Credit days: the first installment falls on the due date itself and each
                    ' later one the chosen days further on, so with 30 days installment 2 falls 30
                    ' days after dtpVen. The combo item is converted to a number implicitly.
                    datTem = datVen.AddDays((intDoc - 1) * cmbDias.SelectedItem)
                    strFechaG2 = Format(datTem.Date, "yyyyMMdd").ToString
                End If
                ' Grabar_Doc runs once per installment, with strClave, strDesc and strFechaG2 set
                ' for that installment just above.
                Grabar_Doc()
            Next
            ' This rebuilds the installment count from the combo index. Index 11 gives "11", and
            ' adding 1 gives "12".
            strNumTem = StrDup(2 - Len(cmbNum.SelectedIndex.ToString), "0") & cmbNum.SelectedIndex.ToString
            strNumTem = (Val(strNumTem) + 1).ToString
            If rad1.Checked = True Then
                strMsg = "Método: Dia del mes"
            Else
                strMsg = "Método: Días de crédito"
            End If
            ' The audit text is left in strTipo and strActividad before Registra_seguridad is
            ' called, which takes no arguments.
            strTipo = "A"
            If txtImpA.Text = "" Then
                strActividad = "Alta: " & intDocum & " documentos, " & txtDocA.Text.Trim & ", " & dtpFecA.Value.ToShortDateString & ", " & strNumTem & "/" & txtImp.Text & ", " & txtPrv.Text.Trim & "  " & lblPrv.Text.Trim & ".   " & strMsg
            Else
                strActividad = "Alta: " & intDocum & " documentos, " & txtDocA.Text.Trim & ", " & dtpFecA.Value.ToShortDateString & ", 1/" & txtImpA.Text & ", " & strNumTem & "/" & txtImp.Text & ", " & txtPrv.Text.Trim & "  " & lblPrv.Text.Trim & ".   " & strMsg
            End If
            Registra_seguridad()
            Beep()
            'prepara pantalla para siguiente registro
            Inicializar_Campos()
            NuevoToolStripButton.Enabled = False
            txtPrv.Enabled = True
            txtPrv.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The supplier lookup runs only when the text reaches MaxLength. A found supplier locks this
    ''' box and opens the type box, so the supplier cannot change partway through an entry without
    ''' cancelling.
    ''' </summary>
    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        'verifica si el requisito fué escrito en su totalidad
        If Len(txtPrv.Text) = txtPrv.MaxLength Then
            'verifica si existe clave proveedor
            Leer_Prv()
            ' NuevoToolStripButton stays disabled until a valid supplier is found.
            If bolExistePrv = True Then

                txtPrv.Enabled = False
                txtTip.Enabled = True
                ErrorProv.SetError(txtPrv, "")
                NuevoToolStripButton.Enabled = True
                Exhibe_Saldos2()
                txtTip.Focus()

            Else
                Beep()
                ErrorProv.SetError(txtPrv, "El proveedor no existe")
                txtPrv.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pads with zeros to five characters; if MaxLength is 5, this fills the box and fires the
    ''' lookup in TextChanged. An empty box just keeps the focus.
    ''' </summary>
    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        've si a presionado enter
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            'verifica si está lleno el campo
            If Len(txtPrv.Text) <> 0 Then
                txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") & txtPrv.Text
            Else
                txtPrv.Focus() : Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed so they are not typed into the box. Only digits and
    ''' control keys such as Backspace are let through.
    ''' </summary>
    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The type lookup fires at full length, and its result is read from strNatu right after
    ''' Leer_Tip. Nature "0" is rejected here, and the box is reopened. Nature "1" enables the
    ''' advance and installment fields and sets their defaults.
    ''' </summary>
    Private Sub txtTip_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
        'verifica si el tipo de proveedor fue escrita en su totalidad
        If Len(txtTip.Text) = txtTip.MaxLength Then
            'verifica si existe clave
            Leer_Tip()
            If bolExisteTip = True Then
                txtTip.Enabled = False
                Select Case strNatu
                    Case "0"
                        ' The error is shown and the box is re-enabled. This undoes the Enabled =
                        ' False set just above, so the user can enter another type.
                        Beep() : ErrorProv.SetError(txtTip, "Sólo se permiten abonos.") : txtTip.Enabled = True : txtTip.Focus() : txtUuid.Enabled = False : Exit Sub
                    Case "1"
                        txtDocA.Enabled = True : txtImpA.Enabled = True : dtpFecA.Enabled = True : dtpVenA.Enabled = True : txtDias.Enabled = True : txtDesA.Enabled = True
                        txtDoc.Enabled = False : cmbNum.Enabled = True : txtImp.Enabled = True : dtpFec.Enabled = True : dtpVen.Enabled = True : cmbDias.Enabled = True
                        ' A supplier with credit days picks combo index intDias - 1, so 30 days
                        ' selects index 29. With no credit days, index 0 is used.
                        If intDias > 0 Then
                            cmbDias.SelectedIndex = intDias - 1
                        Else
                            cmbDias.SelectedIndex = 0
                        End If
                        txtDes.Enabled = True
                        ' If the working year in modAno is the current year, the posting date is
                        ' today; for any other year it is 31 December of modAno.
                        If Val(modAno) = Val(Today.Year.ToString) Then
                            dtpFec.Value = Today.Date.ToShortDateString
                        Else
                            dtpFec.Value = New DateTime(modAno, 12, 31)
                        End If
                        ' The installment due date starts at the posting date plus the credit
                        ' days, or on the posting date itself when there are none.
                        If intDias > 0 Then
                            dtpVen.Value = dtpFec.Value.AddDays(intDias).ToShortDateString
                        Else
                            dtpVen.Value = dtpFec.Value.ToShortDateString
                        End If
                        txtDias.Text = ""
                        ErrorProv.SetError(txtTip, "")
                        txtUuid.Enabled = True
                        txtDocA.Focus()
                End Select
            Else
                Beep()
                ErrorProv.SetError(txtTip, "El tipo de abono, no existe")
                txtTip.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pads to three characters with leading zeros so the type lookup can fire; an empty box keeps
    ''' the focus.
    ''' </summary>
    Private Sub txtTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyDown
        've si a presionado enter
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            'verifica si está lleno el campo
            If Len(txtTip.Text) <> 0 Then
                txtTip.Text = StrDup(3 - Len(txtTip.Text), "0") & txtTip.Text
            Else
                txtTip.Focus() : Exit Sub
            End If
        End If
    End Sub

    Private Sub txtTip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTip.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape abandons the whole entry and goes back to the supplier box.
    ''' </summary>
    Private Sub txtTip_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyUp
        'si presiona esc o flecha hacia arriba cancela todo
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Inicializar_Campos() : txtPrv.Enabled = True : txtPrv.Focus() : Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' An entry that cannot be read, or a zero, becomes 1. The value is shown with four decimals,
    ''' so "1.5" displays as "1.5000".
    ''' </summary>
    Private Sub txtTca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTca.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try : decTca = txtTca.Text : Catch ex As Exception : decTca = 1 : End Try
            If decTca = 0 Then decTca = 1
            txtTca.Text = Format(decTca, "#,##0.0000")
            txtDoc.Focus() : Exit Sub
        End If
    End Sub

    Private Sub txtTca_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTca.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            ' Besides digits, the period and minus sign are allowed so decimal and negative
            ' amounts can be typed.
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = ChrW(46) Or e.KeyChar = ChrW(45) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' At exactly modintDigDoc characters the advance number is checked against strNatu, in the
    ''' same way as in Proceso_GrabarCargosMultiples. A failed check exits before the descriptions
    ''' are filled. A passing one copies the number into txtDoc, so the installments carry the
    ''' advance's document number.
    ''' </summary>
    Private Sub txtDocA_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDocA.TextChanged
        If Len(txtDocA.Text) > modintDigDoc Then
            Beep()
            ErrorProv.SetError(txtDoc, "No debe se mayor a " & modintDigDoc)
        ElseIf Len(txtDocA.Text) = modintDigDoc Then
            ' strNumA is captured here and used later for the advance's save key.
            strNumA = cmbNumA.SelectedItem
            strClaveA = txtDocA.Text.Trim & strNumA
            Select Case strNatu
                Case "0"
                    strDoc = "SELECT * FROM vwDoc " & _
                                        "WHERE aDoc = " & PreparaStr(txtDocA.Text.Trim()) & _
                                        " AND aPrv = " & PreparaStr(txtPrv.Text)
                    Leer_Doc()
                    If bolExisteDoc = True Then
                        ErrorProv.SetError(txtDocA, "")
                        txtImpA.Focus()
                    Else
                        Beep()
                        ErrorProv.SetError(txtDocA, "El documento_numero_proveedor no existe")
                        txtDocA.Focus()
                        Exit Sub
                    End If
                    txtImpA.Focus()
                Case "1"
                    strDoc = "SELECT * FROM vwDoc " & _
                                        "WHERE aDoc = " & PreparaStr(txtDocA.Text.Trim())
                    Leer_Doc()
                    If bolExisteDoc = True Then
                        Beep()
                        ErrorProv.SetError(txtDocA, "El documento ya existe")
                        txtDocA.Focus()
                        Exit Sub
                    Else
                        ErrorProv.SetError(txtDocA, "")
                        txtImpA.Focus()
                    End If
                Case Else
                    txtImpA.Focus()
            End Select
            ' Default descriptions name the document, its sequence number and the supplier; the
            ' installment text uses the cmbNum item current at this moment.
            txtDesA.Text = "ANTICIPO " & txtDocA.Text.Trim & "/" & cmbNumA.SelectedItem.ToString & " " & lblPrv.Text.Trim
            txtDoc.Text = txtDocA.Text
            txtDes.Text = lblTip.Text & " " & txtDoc.Text.Trim & "/" & cmbNum.SelectedItem.ToString & " " & lblPrv.Text.Trim
            txtDoc.Enabled = False : lblPrv.Text.Trim()
            txtImpA.Focus()
        End If
    End Sub

    Private Sub txtDocA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDocA.KeyDown
        've si a presionado enter
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            'verifica si está lleno el campo
            If Len(txtDocA.Text) <> 0 Then
                ' Pads to modintDigDoc characters, which fires TextChanged and its existence
                ' check. A longer number is left as typed, with the error TextChanged gave it.
                If Len(txtDocA.Text) < modintDigDoc Then txtDocA.Text = StrDup(modintDigDoc - Len(txtDocA.Text), "0") & txtDocA.Text
            Else
                txtImpA.Focus() : Exit Sub
            End If
        End If
    End Sub

    Private Sub txtDocA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDocA.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape clears and disables both the advance and installment fields, restores their
    ''' defaults (30 days, index 11), and returns to the type box.
    ''' </summary>
    Private Sub txtDocA_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDocA.KeyUp
        'si presiona esc o flecha hacia arriba cancela todo
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtDocA.Text = "" : txtImpA.Text = "" : dtpFecA.Text = "" : dtpVenA.Text = "" : txtDias.Text = "" : txtDesA.Text = "" : cmbNumA.SelectedIndex = 0
            txtDocA.Enabled = False : cmbNumA.Enabled = False : txtImpA.Enabled = False : dtpFecA.Enabled = False : dtpVenA.Enabled = False : txtDias.Enabled = False : txtDesA.Enabled = False
            txtDoc.Text = "" : txtImp.Text = "" : dtpFec.Text = "" : dtpVen.Text = "" : cmbDias.Text = "30" : txtDes.Text = "" : cmbNum.SelectedIndex = 11
            txtDoc.Enabled = False : cmbNum.Enabled = False : txtImp.Enabled = False : dtpFec.Enabled = False : dtpVen.Enabled = False : cmbDias.Enabled = False : txtDes.Enabled = False
            txtTip.Enabled = True : txtTip.Focus() : ActivarInactivar_Grabar(False) : Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Unreadable text becomes 0. The value is shown with two decimals and thousands separators, so
    ''' 1500 displays as "1,500.00".
    ''' </summary>
    Private Sub txtImpA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImpA.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try : decImpA = txtImpA.Text : Catch ex As Exception : decImpA = 0 : End Try
            txtImpA.Text = Format(decImpA, "#,##0.00")
            ErrorProv.SetError(txtImpA, "")
            txtImp.Focus() : Exit Sub
        End If
    End Sub

    Private Sub txtImpA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImpA.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Or e.KeyChar = ChrW(46) Or e.KeyChar = ChrW(45) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Up or Escape steps back to the advance document number.
    ''' </summary>
    Private Sub txtImpA_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImpA.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtDocA.Focus() : Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Moving the advance date carries the due date along by the current intDias. Setting dtpVenA
    ''' also fires its own ValueChanged, so intDias is then recalculated from the two pickers. For
    ''' example, with 15 days, a new advance date gives a due date 15 days later, and the
    ''' recalculated value is still 15.
    ''' </summary>
    Private Sub dtpFecA_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecA.ValueChanged
        If intDias > 0 Then
            ' The date goes through ToShortDateString and back to a Date, which drops any time of
            ' day.
            dtpVenA.Value = dtpFecA.Value.Date.AddDays(intDias).ToShortDateString
        Else
            dtpVenA.Value = dtpFecA.Value.ToShortDateString
        End If
        Try
            intDias = DateDiff(DateInterval.Day, dtpFecA.Value, dtpVenA.Value)
        Catch ex As Exception
            intDias = 0
        End Try
        txtDias.Text = intDias.ToString : txtDias.Focus() : Exit Sub
    End Sub

    ''' <summary>
    ''' Recomputes the days as the gap between the two pickers. A due date before the advance date
    ''' gives a negative count, which is shown as it is.
    ''' </summary>
    Private Sub dtpVenA_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpVenA.ValueChanged
        Try
            intDias = DateDiff(DateInterval.Day, dtpFecA.Value, dtpVenA.Value)
        Catch ex As Exception
            intDias = 0
        End Try
        txtDias.Text = intDias.ToString : txtDias.Focus() : Exit Sub
    End Sub

    ''' <summary>
    ''' Unreadable text, zero or a negative number puts the due date on the advance date itself.
    ''' </summary>
    Private Sub txtDias_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try : intDias = txtDias.Text : Catch ex As Exception : intDias = 0 : End Try
            If intDias > 0 Then
                ' The days are counted from the advance's date, so 15 gives that date plus 15 days.
                dtpVenA.Value = dtpFecA.Value.Date.AddDays(intDias).ToShortDateString
            Else
                dtpVenA.Value = dtpFecA.Value.Date.ToShortDateString
            End If
            txtDesA.Focus() : Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Only digits and control keys are accepted, so the days box cannot hold a sign or decimals.
    ''' </summary>
    Private Sub txtDias_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDias.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Up or Escape returns to the advance amount.
    ''' </summary>
    Private Sub txtDias_KeyUp1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtImpA.Focus() : Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Enter loops back to the advance amount rather than moving forward.
    ''' </summary>
    Private Sub txtDesA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesA.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtImpA.Focus() : Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Going back depends on the nature: nature "0" returns to the document number and nature "1"
    ''' to the days box; any other nature leaves focus where it is.
    ''' </summary>
    Private Sub txtDesA_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesA.KeyUp
        'si presiona esc o flecha hacia arriba cancela todo
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Select Case strNatu
                Case "0"
                    txtDocA.Focus()
                Case "1"
                    txtDias.Focus()
            End Select
        End If
    End Sub

End Class
End Namespace
