' Event handlers for a form that lists payable movements in grdDoc, narrows the list through
' supplier, document, date, name and amount filters, and deletes a chosen movement. Every filter
' change ends in Procesa_grid, except while bLoad is True. Clicking a row in grdDoc runs a chain
' of checks: database year, origin module, applied payments, multiple payments and audited month.
' Only when every check passes does it copy the row into the read-only X fields and enable the
' delete button. Proceso_grabar then deletes using the keys that the click stored in shared fields
' (strClave, intClave, strNumPrv, strNomPrv), so a row click must come before it.
Namespace TelveNix
Partial Public Class frmCxp_ManBorCdx
    Inherits System.Windows.Forms.Form

    Private Sub frmCxp_ManBorCdx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Vamos a exhibir el logotipo en el form 
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        '
        modClaveDoc = ""
        ' Filters are initialized before Exhibe_grid so the first grid display uses them, and
        ' modClaveDoc is cleared first so no document key left over from an earlier dialog carries
        ' into this session.
        Inicializar_filtros()
        Exhibe_grid()
        modClavePrv = 0
        If modClavePrv <> 0 Then
            txtPrv.Text = modClavePrv
        Else
            Exhibe_Totales()
        End If
        Procesa_grid()
        Tool_tips()
        modStrSort = ""

        'Inicio de Sesion sólo lectura.
        If modStaRep = 1 Then InsertarToolStripButton.Enabled = False

        grdCdx2.CaptionBackColor = Color.Orange

        Conexion_a_Contabilidad()
        InsertarToolStripButton.Enabled = False

        Dim claTamForms As New claseResizeForm
        ' ResizeForm scales the form to mWidht and mHeight before the grids are resized, so the
        ' grid resizes below work on the already resized form.
        claTamForms.ResizeForm(Me, mWidht, mHeight)

        ' ResizeGrid takes no argument; the grid for each call is staged in the shared field mGrd,
        ' so each assignment must stay directly before its ResizeGrid call.
        mGrd = Me.grdDoc
        claTamForms.ResizeGrid()
        mGrd = Me.grdCdx2
        claTamForms.ResizeGrid()

        Me.CenterToScreen()

        '
        'PicLogo
        '
        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        Try
            ' If reading clase_picLogo1c throws, no assignment happens, and PicLogo keeps the
            ' image set from claExhibeLogo at the start of this handler.
            Me.PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        '
        'Icono de la forma
        '
        Try
            ' A failure to load the icon is swallowed, and the form keeps its default icon.
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try

        txtNombre.Focus()

    End Sub

    Private Sub txtImp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImp.LostFocus
        ' Index 0 of cmbSigno is treated as "no amount comparison", so the amount is formatted and
        ' the grid refreshed only when another sign is chosen. For example, "1234.5" becomes
        ' "1,234.50".
        If IsNumeric(txtImp.Text) AndAlso cmbSigno.SelectedIndex <> 0 Then
            txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")
            Procesa_grid()
        End If
    End Sub

    Private Sub txtImp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp.KeyDown
        ' Does the same work as the LostFocus handler, so that Enter or Down arrow applies the
        ' amount filter without leaving the box.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If IsNumeric(txtImp.Text) AndAlso cmbSigno.SelectedIndex <> 0 Then
                txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")
                Procesa_grid()
            End If
        End If
    End Sub

    Private Sub txtImp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp.KeyPress
        ' Enter, Tab and Escape are marked handled so they never reach the text; Enter is acted on
        ' in KeyDown instead.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            'Se permiten Números, Backspace, - y .
        Else
            ' Any other character is dropped, so the box accepts only digits, control keys such as
            ' Backspace, '.' and '-'; the text can still fail to parse, for example "1-2", which
            ' IsNumeric rejects before formatting.
            e.Handled = True
        End If
    End Sub

    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        ' Validation runs only once the typed key reaches the box's full MaxLength, so partial
        ' keys never hit Leer_Prv.
        If Len(txtPrv.Text) = txtPrv.MaxLength Then
            If bLoad = True Then
            Else
                '
                'Verificamos que sea un proveedor válido
                '
                Leer_Prv()

                ' bolExistePrv is the result of Leer_Prv just above; on success the error mark is
                ' cleared and focus moves on to the name filter.
                If bolExistePrv = True Then
                    ErrorProv.SetError(Me.txtPrv, "")
                    Procesa_grid()
                    txtNombre.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(Me.txtPrv, "El proveedor no existe")
                    ' On failure focus stays in the box, so the user must correct the key before
                    ' moving on.
                    txtPrv.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Left-pads the key with zeros to five characters, so "7" becomes "00007". Setting
            ' Text raises TextChanged, which performs the lookup once the length equals MaxLength.
            If Len(txtPrv.Text) <> 0 Then
                txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") + txtPrv.Text
            Else
                ' An empty box keeps focus here instead of moving on.
                txtPrv.Focus()
            End If
        End If
    End Sub

    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress
        ' Same filter as txtImp, but without '.' and '-', so only digits and control keys get
        ' through.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDoc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDoc.TextChanged
        ' The lookup fires automatically only when the length equals modintDigDoc. strDoc is set
        ' to the lookup query before Leer_Doc is called, and bolExisteDoc holds the result
        ' afterwards.
        If Len(txtDoc.Text) = modintDigDoc Then
            strDoc = "SELECT * FROM vwCdx WHERE aDoc = " & PreparaStr(txtDoc.Text)
            '
            'Verificamos que sea un documento válido
            '
            Leer_Doc()

            If bolExisteDoc = True Then
                ' Setting cmbRep to index 1 raises its SelectedIndexChanged handler, which turns
                ' grid sorting off and shows gbOrd before the grid is refreshed.
                cmbRep.SelectedIndex = 1
                Procesa_grid()
                ErrorProv.SetError(Me.txtDoc, "")
                txtDoc.Focus()
            Else
                Beep()
                ErrorProv.SetError(Me.txtDoc, "El documento no existe")
                txtDoc.Focus()
            End If
        End If
    End Sub

    Private Sub txtDoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDoc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            '--Revisar que tenga algo el campo de texto
            If Len(txtDoc.Text) <> 0 Then
                ' Unlike TextChanged, Enter validates a key of any non-zero length; this path and
                ' TextChanged share the same lookup and the same result handling.
                strDoc = "SELECT * FROM vwCdx WHERE aDoc = " & PreparaStr(txtDoc.Text)
                '
                'Verificamos que sea un documento válido
                '
                Leer_Doc()

                If bolExisteDoc = True Then
                    cmbRep.SelectedIndex = 1
                    Procesa_grid()
                    ErrorProv.SetError(Me.txtDoc, "")
                    txtDoc.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(Me.txtDoc, "El documento no existe")
                    txtDoc.Focus()
                End If
            Else
                ' With an empty document box, Enter or Down moves on to the amount filter instead
                ' of validating.
                txtImp.Focus()
            End If
        End If
    End Sub

    Private Sub txtDoc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDoc.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            'Se permiten Números y Backspace
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDoc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDoc.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            ' Up or Escape moves back to the name filter; together with the KeyDown handlers this
            ' gives arrow-key navigation between the filter boxes.
            txtNombre.Focus()
        End If
    End Sub

    Private Sub mniConPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniConPrv.Click
        Dim forma As New frmCxp_ConsultaProveedores
        forma.ShowDialog()
        ' The dialog reports its choice through modClavePrv; an empty value means nothing was
        ' chosen.
        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            ' Assigning the key raises txtPrv_TextChanged, which validates the supplier and
            ' refreshes the grid when the length matches MaxLength.
            txtPrv.Text = modClavePrv
        End If
    End Sub

    Private Sub mnuConDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConDoc.Click
        Dim forma As New frmCxp_ConsultarDocs
        forma.ShowDialog()
        ' The dialog reports its choice through modClaveDoc; assigning it to txtDoc triggers the
        ' automatic lookup when its length equals modintDigDoc.
        If Len(modClaveDoc) <> 0 Then
            txtDoc.Text = modClaveDoc
        Else
            txtDoc.Focus()
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        ' While bLoad is True, date changes do not refresh the grid.
        If bLoad = True Then
        Else
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bLoad = True Then
        Else
            Procesa_grid()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad = True Then
        Else
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSigno.SelectedIndexChanged
        If bLoad = True Then
        Else
            ' A sign change refreshes the grid only when a sign other than index 0 is chosen and
            ' an amount has been typed.
            If cmbSigno.SelectedIndex <> 0 AndAlso Len(txtImp.Text) <> 0 Then
                Procesa_grid()
            End If
        End If
    End Sub

    Private Sub cmbRep_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRep.SelectedIndexChanged
        ' Sorting on grdDoc and its first table style is allowed only for index 3. The gbOrd group
        ' shows for indexes 1 and 2; any other index, including -1, leaves the settings unchanged.
        ' TableStyles(0) must already exist when this runs.
        Select Case cmbRep.SelectedIndex
            Case 0
                grdDoc.AllowSorting = False
                grdDoc.TableStyles(0).AllowSorting = False
                gbOrd.Visible = False
            Case 1
                grdDoc.AllowSorting = False
                grdDoc.TableStyles(0).AllowSorting = False
                gbOrd.Visible = True
            Case 2
                grdDoc.AllowSorting = False
                grdDoc.TableStyles(0).AllowSorting = False
                gbOrd.Visible = True
            Case 3
                grdDoc.AllowSorting = True
                grdDoc.TableStyles(0).AllowSorting = True
                gbOrd.Visible = False
        End Select
    End Sub

    Private Sub txtCarX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCarX.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' Text that CDec cannot convert, including an empty box, is replaced by "0.00"
                ' instead of raising an error.
                txtCarX.Text = Format(CDec(txtCarX.Text), "#,##0.00")
            Catch ex As Exception
                txtCarX.Text = Format(0, "#,##0.00")
            End Try
            ' Both amount boxes move focus to txtDesX on Enter or Down, and txtDesX sends focus
            ' back to txtCarX.
            txtDesX.Focus()
        End If
    End Sub

    Private Sub txtCarX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCarX.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            'Se permiten Números, Backspace, - y .
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtAboX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAboX.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' Same conversion rule as the charge box: unparsable text becomes "0.00".
                txtAboX.Text = Format(CDec(txtAboX.Text), "#,##0.00")
            Catch ex As Exception
                txtAboX.Text = Format(0, "#,##0.00")
            End Try
            txtDesX.Focus()
        End If
    End Sub

    Private Sub txtAboX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAboX.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
            'Se permiten Números, Backspace, - y .
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtAboX_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAboX.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtCarX.Focus()
        End If
    End Sub

    Private Sub dtpFecX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecX.ValueChanged
        Try
            ' The days shown are the due date minus the movement date. For example, dates of 1
            ' March and 31 March give 30, and a due date earlier than the movement date gives a
            ' negative count. Any failure shows 0.
            intDias = DateDiff(DateInterval.Day, Me.dtpFecX.Value, Me.dtpVenX.Value)
        Catch ex As Exception
            intDias = 0
        End Try
        lblDiasX.Text = intDias.ToString
        ' This handler also fires when grdDoc_Click loads dtpFecX, so loading a row moves focus as
        ' well.
        dtpVenX.Focus()
    End Sub

    Private Sub dtpVenX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpVenX.ValueChanged
        Try
            ' Same calculation as dtpFecX_ValueChanged, so the label stays current whichever date
            ' changes.
            intDias = DateDiff(DateInterval.Day, Me.dtpFecX.Value, Me.dtpVenX.Value)
        Catch ex As Exception
            intDias = 0
        End Try
        lblDiasX.Text = intDias.ToString
        txtDesX.Focus()
    End Sub

    Private Sub txtDesX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesX.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Down from the description goes to the charge box, and Up goes to the payment box,
            ' completing the keyboard cycle among the X fields.
            txtCarX.Focus()
        End If
    End Sub

    Private Sub txtDesX_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesX.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtAboX.Focus()
        End If
    End Sub

    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick, grdDoc.Click
        Dim exfec As Exception
        Dim exfec2 As Exception

        ' The current row index is written back only when davDoc has rows, because setting it on
        ' an empty list throws.
        intCRI = grdDoc.CurrentRowIndex
        ' Mono's DataGrid throws when the current row is set on an empty list.
        If davDoc.Count > 0 Then grdDoc.CurrentRowIndex = intCRI
        'Activación de Edición en Doc y Cdx.
        If davDoc.Count > 0 Then
            ' Delete waits for this row's checks, so a refused row never leaves it enabled with the
            ' previous row's values.
            BorrarToolStripButton1.Enabled = False
            ' The row's date fixes the year that is checked against modAno; with modStaCnx "1",
            ' movements from another year are refused.
            datFecX = davDoc.Item(grdDoc.CurrentRowIndex)("aFec")
            intAno = Year(datFecX.Date)

            If modStaCnx = "1" AndAlso intAno <> modAno Then
                MessageBox.Show("No se permite modificar movimientos de años diferentes." & Chr(13) & _
                    "El año de la Base de Datos es  " + modAno.ToString + "," & Chr(13) & _
                    "y el año del movimiento es del " & intAno.ToString & ".", _
                    "Modificación no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' This Exit Sub and every later one return before ActivarInactivar_Campos and
                ' before the delete button is enabled again.
                Exit Sub
            End If

            strClave = davDoc.Item(grdDoc.CurrentRowIndex)("aDoc").ToString.Trim
            Try
                ' If reading aPrv fails, strNumPrv falls back instead of aborting the click.
                strNumPrv = davDoc.Item(grdDoc.CurrentRowIndex)("aPrv").ToString.Trim
            Catch exfec
                strNumPrv = 0
            End Try
            Try
                strClavePol = davDoc.Item(grdDoc.CurrentRowIndex)("aPol").ToString.Trim
            Catch exfec2
                strClavePol = ""
            End Try
            strNatu = davDoc.Item(grdDoc.CurrentRowIndex)("aNat").ToString.Trim

            ' Leer_ModErp is called after the row's keys are stored, and modErp is then checked
            ' below. A document (aNat "0") from "COM" or a payment (aNat "1") from "CHP" is
            ' refused here.
            Leer_ModErp()

            Select Case strNatu
                Case "0"
                    Select Case modErp
                        Case "COM" 'Documento viene de compras, se debe modificar allá.
                            MessageBox.Show("Esta documento fué creado desde Compras." & Chr(13) & _
                                "Debe modificar el documento en compras.", _
                                "Modificación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = ""
                            Exit Sub
                    End Select
                Case "1"
                    Select Case modErp
                        Case "CHP"
                            MessageBox.Show("Esta pago fué creado desde Cheques Póliza." & Chr(13) & _
                                "Debe cancelar el pago en Cheques Póliza.", _
                                "Cancelación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            modClavePol = ""
                            Exit Sub
                    End Select
            End Select

            ' bolMulPag is reset on every click, so a previous row's multiple-payment state never
            ' carries over.
            bolMulPag = False
            Select Case strNatu
                Case "0" 'Documentos
                    ' For documents, Verificar_PagosCxp sets bolPagos; a document that already has
                    ' payments applied is refused.
                    Verificar_PagosCxp()
                    If bolPagos = True Then
                        MessageBox.Show("No se permite cancelar el documento " & strClave.Trim & Chr(13) & _
                                        "porque ya tiene pagos aplicados." & Chr(13) & _
                                        "Debe primero cancelar los pagos.", _
                                        "Cancelación no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Case "1" 'Pagos.
                    If modStaCnx = "1" Then
                        ' For payments with a connection, Leer_Pagos fills davPag. More than one
                        ' row means the whole policy's payments will be removed, so the user must
                        ' confirm, with No as the default button. Any answer other than Yes
                        ' abandons the click.
                        Leer_Pagos()
                        'Verificar con cuantos pagos se cuenta.
                        If davPag.Count > 1 Then
                            bolMulPag = True
                            Respuesta = MessageBox.Show("Esta póliza tiene mútiples pagos. " & Chr(13) & _
                                "El sistema borrará los " & davPag.Count.ToString + " pagos" & Chr(13) & _
                                "de esta póliza.", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                            If Not Respuesta = MsgBoxResult.Yes Then Exit Sub
                        End If
                    End If
            End Select

            ActivarInactivar_Campos(True)
            ' From here the X fields and shared keys are loaded from the row; Proceso_grabar later
            ' builds its DELETE statements and activity text from these values.
            intClave = davDoc.Item(grdDoc.CurrentRowIndex)("aCon")
            strNumPrv = davDoc.Item(grdDoc.CurrentRowIndex)("aPrv").ToString.Trim
            strNomPrv = davDoc.Item(grdDoc.CurrentRowIndex)("aNom").ToString.Trim
            lblDocX.Text = davDoc.Item(grdDoc.CurrentRowIndex)("aDoc").ToString.Trim
            lblNumX.Text = davDoc.Item(grdDoc.CurrentRowIndex)("aNum").ToString.Trim
            txtCarX.Text = davDoc.Item(grdDoc.CurrentRowIndex)("aDeb").ToString.Trim
            txtCarX.Text = Format(CDec(txtCarX.Text), "#,##0.00")
            txtAboX.Text = davDoc.Item(grdDoc.CurrentRowIndex)("aHab").ToString.Trim
            txtAboX.Text = Format(CDec(txtAboX.Text), "#,##0.00")
            dtpFecX.Value = davDoc.Item(grdDoc.CurrentRowIndex)("aFec")
            dtpVenX.Value = davDoc.Item(grdDoc.CurrentRowIndex)("aVen")
            ' Uses the date parts only, so times of day do not change the day count shown.
            lblDiasX.Text = DateDiff(DateInterval.Day, dtpFecX.Value.Date, dtpVenX.Value.Date).ToString
            txtDesX.Text = davDoc.Item(grdDoc.CurrentRowIndex)("aDes").ToString.Trim
            strTipMov = davDoc.Item(grdDoc.CurrentRowIndex)("aTip").ToString.Trim
            strBanco = davDoc.Item(grdDoc.CurrentRowIndex)("aBan").ToString.Trim
            strClavePol = davDoc.Item(grdDoc.CurrentRowIndex)("aPol").ToString.Trim
            'Se valida que el periodo contable no esté auditado (Mes).
            'La revisión está basada en un vector de caracteres que data del 1 -> 0 = No auditado, 
            '1 = Está auditado. Dicho vector se crea cuando se lee el periodo contable y el año contable.
            If mIntCnt = 1 Then
                ' modVecAud holds one character per month, so March is checked at position 3. A
                ' "1" there blocks the row, and the message pads the month to two digits, for
                ' example "03".
                If Mid(modVecAud, Month(dtpFecX.Value.Date), 1) = "1" Then
                    Beep()
                    MessageBox.Show("El mes " & StrDup(2 - Len(Month(dtpFecX.Value).ToString), "0") & Month(dtpFecX.Value).ToString & " está auditado." & Chr(13) & _
                        "Si hay conexión a la Base de Datos, " & Chr(13) & _
                        "pero no se permite modificar movimientos porque" & Chr(13) & _
                        "el mes contable está auditado.", "Movimiento no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The form's fields are reset through Inicializa_Registro before exiting, so
                    ' the blocked row's values do not stay loaded.
                    Inicializa_Registro()
                    dtpFecX.Focus()
                    Exit Sub
                End If
            End If

            grdDoc.Select(grdDoc.CurrentRowIndex)
            ' All X fields are locked, so a loaded row is shown read-only and can only be deleted.
            txtCarX.Enabled = False
            txtAboX.Enabled = False
            dtpFecX.Enabled = False
            dtpVenX.Enabled = False
            txtDesX.Enabled = False

            If strClavePol <> "" Then
                lblPoliza.BorderStyle = BorderStyle.Fixed3D
            Else
                lblPoliza.BorderStyle = BorderStyle.None
            End If
            lblPoliza.Text = strClavePol.Trim

            ' Only with modStaCnx "1" is the second grid prepared, and its journal entry is read
            ' and totaled when the row has a policy key.
            If modStaCnx = "1" Then
                Carga_FormatoGrid2()

                If strClavePol <> "" Then
                    lblPoliza.BorderStyle = BorderStyle.Fixed3D
                    Leer_Pol()
                    Calcula_total2()
                Else
                    lblPoliza.BorderStyle = BorderStyle.None
                End If
            End If
            lblPoliza.Text = strClavePol.Trim

            ' Both branches lock the same fields and differ only in focus: a zero charge sends
            ' focus to the payment box, and any other charge sends it to the charge box.
            If CDec(txtCarX.Text) = 0 Then
                'Deshabilitar Debe
                txtCarX.Enabled = False
                txtAboX.Enabled = False
                dtpVenX.Enabled = False
                txtAboX.Focus()
            Else
                'Deshabilitar Haber
                txtCarX.Enabled = False
                txtAboX.Enabled = False
                dtpVenX.Enabled = False
                txtCarX.Focus()
            End If

            ' The delete button is enabled only at this point, after every check has passed.
            ' bolNuevoCdx is cleared so the loaded row is treated as an existing movement.
            BorrarToolStripButton1.Enabled = True
            bolNuevoCdx = False
        End If
    End Sub

#Region "Grabar"

    ''' <summary>
    ''' Deletes the movement that grdDoc_Click loaded, using strClave, intClave, strNumPrv and
    ''' strNomPrv and the X fields, so it needs a successful row click first.
    ''' </summary>
    Private Sub Proceso_grabar()
        Dim exDec As Exception
        Dim exIf As Exception
        Dim exGrab As Exception
        Try
            ' If either date text fails to convert, the outer Catch shows the message and nothing
            ' is deleted.
            strFechaG = Format(CDate(dtpFecX.Text), "yyyyMMdd").ToString
            strFechaG2 = Format(CDate(dtpVenX.Text), "yyyyMMdd").ToString
            Try
                ' A charge that cannot be converted counts as 0, which skips the CxpDoc deletion
                ' below.
                decCargo = CDec(txtCarX.Text)
            Catch exDec
                decCargo = 0
            End Try
            Try
                decAbono = CDec(txtAboX.Text)
            Catch exIf
                decAbono = 0
            End Try
            '
            'Detecta que tipo de movimiento se va a grabar
            'Los movimientos de Cheques Póliza estan asociados a la clave del documento
            '
            If decCargo <> 0 Then
                'Es un cargo
                strDoc = "DELETE CxpDoc WHERE CxpDoc_Cve = " & PreparaStr(strClave)

                ' Each statement is handed over through dapDoc.UpdateCommand and strDatos before
                ' Actualiza_datos is called. For a nonzero charge, the CxpDoc row keyed by
                ' strClave is deleted before the CxpCdx row.
                dapDoc.UpdateCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxp)

                strDatos = strDoc
                Actualiza_datos()
            End If
            'Es un abono
            strDoc = "DELETE CxpCdx WHERE CxpCdx_Con = " & PreparaStr(intClave)

            ' The CxpCdx row matching intClave, taken from the grid's aCon column, is deleted for
            ' every movement, whether it is a charge or not.
            dapDoc.UpdateCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxp)

            strDatos = strDoc
            Actualiza_datos()
            strTipo = "B"
            ' The activity text joins document/number, charge/payment, both dates and the
            ' supplier, for example "Baja: Movimiento, D1/2, 100.00/0.00, …". It is logged with
            ' type "B" by Registra_seguridad.
            strActividad = "Baja: Movimiento, " & lblDocX.Text & "/" & lblNumX.Text & ", " & txtCarX.Text & "/" & txtAboX.Text & ", " & Me.dtpFecX.Value.ToShortDateString & " " & Me.dtpVenX.Value.ToShortDateString & ", " & strNumPrv & " " & strNomPrv
            Registra_seguridad()

            Beep()
        Catch exGrab
            MessageBox.Show(exGrab.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' dapDoc is disposed on success and after an error alike, because Finally runs even
            ' when the Catch exits the Sub.
            dapDoc.Dispose()
        End Try
    End Sub
#End Region

End Class
End Namespace
