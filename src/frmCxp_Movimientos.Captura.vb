' Handles the keystrokes and lookups that fill in one accounts-payable movement on this form:
' bank, warehouse, document number with its suffix, amount, dates, days and description. KeyPress
' handlers drop unwanted characters. KeyDown handlers convert or pad the text and move focus to
' the next field, and TextChanged handlers run the lookup once a code reaches its field's
' MaxLength. Form-level state ties the steps together: strNatu ("0" means the document must
' already exist, "1" means it must not), strNum and strClave for the document key, decImp, intDias
' and the flag string modVecCxp. Many steps rebuild the voucher through ValidaCtaContab and
' Crear_PolizaContab and turn saving on or off with ActivarInactivar_Grabar. Lookup dialogs hand
' their choice back in module-level values such as modClavePrv.
Imports System.Data.SqlClient
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Namespace TelveNix
Partial Public Class frmCxp_Movimientos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter or Down takes txtTca into decTca. Text that cannot be converted, and a value of zero,
    ''' both become 1, so decTca is never left at zero. For example, "abc" becomes 1 and is shown as
    ''' "1.0000".
    ''' </summary>
    Private Sub txtTca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTca.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' The implicit String-to-Decimal conversion throws on empty or malformed text such
                ' as "1.2.3", and the Catch below handles it.
                decTca = txtTca.Text
            Catch ex As Exception
                decTca = 1
            End Try
            If decTca = 0 Then
                decTca = 1
            End If
            txtTca.Text = Format(decTca, "#,##0.0000")
            txtDoc.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are swallowed here so they add no character; navigation on those keys
    ''' is done in KeyDown.
    ''' </summary>
    Private Sub txtTca_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTca.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        ' The empty Then branch lets digits, control keys, '.' and '-' through; every other key is
        ' marked handled and dropped.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45) Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtDoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDoc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' A document number is required before any lookup; with empty text the error is shown
            ' and focus stays on the field.
            If VB.Len(txtDoc.Text) = 0 Then
                Beep()
                ErrorProv.SetError(txtDoc, "Debe indicar un número de documento")
                txtDoc.Focus()
                Exit Sub
            End If
            Exhibe_InfoDoc()
        End If
    End Sub
    Private Sub txtDoc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDoc.KeyPress
    End Sub
    ''' <summary>
    ''' Up or Escape backs out of the document stage. It clears and disables every document field,
    ''' disables saving and returns focus to txtTip, so the movement type has to be confirmed again.
    ''' </summary>
    Private Sub txtDoc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDoc.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtDoc.Text = ""
            txtImp.Text = ""
            dtpFec.Text = ""
            dtpVen.Text = ""
            txtDias.Text = ""
            txtDes.Text = ""
            txtDoc.Enabled = False
            cmbNum.Enabled = False
            txtImp.Enabled = False
            dtpFec.Enabled = False
            dtpVen.Enabled = False
            txtDias.Enabled = False
            txtDes.Enabled = False
            txtTip.Enabled = True
            txtTip.Focus()
            ActivarInactivar_Grabar(False)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Builds strClave from the document number plus the chosen suffix, then checks the document
    ''' according to strNatu. cmbNum must have a selected item, because ToString is called on it.
    ''' </summary>
    Private Sub Exhibe_InfoDoc()
        strNum = cmbNum.SelectedItem.ToString
        strClave = txtDoc.Text.Trim & strNum
        ' For "0" the document must already exist for this supplier, number and suffix. For "1" it
        ' must not exist yet. Any other value only moves focus to the amount.
        Select Case strNatu
            Case "0"
                'Factura
                If VB.Len(txtDoc.Text) <> 0 Then
                    ' The query filters vwDoc on supplier, document and suffix, with each value
                    ' passed through PreparaStr. Leer_Doc runs strDoc and reports the result in
                    ' bolExisteDoc.
                    strDoc = "SELECT * FROM vwDoc WHERE aPrv = " & PreparaStr(txtPrv.Text.Trim) & " AND aDoc = " & PreparaStr(txtDoc.Text.Trim) & " AND aNum = " & PreparaStr(cmbNum.SelectedItem)
                    Leer_Doc()
                    If bolExisteDoc = True Then
                        ErrorProv.SetError(txtDoc, "")
                        txtImp.Focus()
                    Else
                        Beep()
                        ErrorProv.SetError(txtDoc, "El documento_numero_proveedor no existe")
                        txtDoc.Focus()
                        Exit Sub
                    End If
                Else
                    cmbNum.SelectedIndex = 0
                    strNum = cmbNum.SelectedItem.ToString
                    strClave = txtDoc.Text.Trim & strNum
                End If
                ' Once an invoice is found, the amount, date and description can be edited, while
                ' the due date and days stay locked.
                txtDoc.Enabled = False
                txtImp.Enabled = True
                dtpFec.Enabled = True
                dtpVen.Enabled = False
                txtDias.Enabled = False
                txtDes.Enabled = True
                ' Mid is 1-based, so this tests the ninth character of modVecCxp; for "000000001"
                ' it is "1". In that mode the amount comes from decImpX and is locked, but only
                ' while modDecPagos is zero. Otherwise the document is refused.
                If Mid(modVecCxp, 9, 1) = "1" Then
                    If modDecPagos = 0 Then
                        txtImp.Text = Format(decImpX, "#,##0.00")
                        txtImp.Enabled = False
                        decImp = decImpX
                        ' Exhibe_Importe rebuilds the voucher and enables saving for the locked
                        ' amount, just as if it had been typed.
                        Exhibe_Importe()
                        dtpVen.Enabled = False
                        txtDias.Enabled = False
                    Else
                        ' Refused because the document already has payments: every field after the
                        ' document is disabled and the document field is reopened so another
                        ' number can be entered.
                        MessageBox.Show("Este documento ya tiene pagos", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cmbNum.Enabled = False
                        txtImp.Enabled = False
                        dtpFec.Enabled = False
                        dtpVen.Enabled = False
                        txtDias.Enabled = False
                        txtDes.Enabled = False
                        txtDoc.Enabled = True
                        txtDoc.Focus()
                        Exit Sub
                    End If
                End If
                txtImp.Focus()
            Case "1"
                'Nota de retorno
                strDoc = "SELECT * FROM vwDoc WHERE aPrv = " & PreparaStr(txtPrv.Text.Trim) & " AND aDoc = " & PreparaStr(txtDoc.Text.Trim) & " AND aNum = " & PreparaStr(cmbNum.SelectedItem)
                Leer_Doc()
                If bolExisteDoc = True Then
                    Beep()
                    ErrorProv.SetError(txtDoc, "El documento ya existe")
                    txtDoc.Focus()
                    Exit Sub
                Else
                    ErrorProv.SetError(txtDoc, "")
                    txtImp.Focus()
                End If
                ' A new return note opens every field, including the due date and days that stay
                ' locked for invoices.
                txtImp.Enabled = True
                dtpFec.Enabled = True
                dtpVen.Enabled = True
                txtDias.Enabled = True
                txtDes.Enabled = True
                txtImp.Focus()
            Case Else
                txtImp.Focus()
        End Select

        ' The default description joins the type label, "document/suffix" and the supplier name,
        ' and adds mBanDes and mCtaBanDes when the type equals strMP3. Mid caps it at 150
        ' characters. For example, type "Pago", document "A12", suffix "1" and supplier "X" give
        ' "Pago A12/1 X".
        If txtTip.Text = strMP3 Then
            txtDes.Text = Mid(lblTip.Text.Trim & " " & txtDoc.Text.Trim & "/" & strNum & " " & lblPrv.Text.Trim & " " & mBanDes & " " & mCtaBanDes, 1, 150)
        Else
            txtDes.Text = Mid(lblTip.Text.Trim & " " & txtDoc.Text.Trim & "/" & strNum & " " & lblPrv.Text.Trim, 1, 150)
        End If
        'Prepara poliza
        If davCdx2.Count > 0 Then
            ' The voucher is rebuilt only when davCdx2 has rows, staCnx is "1" and ValidaCtaContab
            ' passes. The same guard is repeated after each change that affects the accounts.
            If staCnx = "1" Then
                If ValidaCtaContab() = True Then Crear_PolizaContab()
            End If
        End If
        Dim Prv As String = lblPrv.Text.Trim
    End Sub
    ''' <summary>
    ''' The lookup fires when the text reaches MaxLength, either from typing the last digit or from
    ''' the padding done in KeyDown. An unknown bank keeps focus on the field and skips the voucher
    ''' rebuild.
    ''' </summary>
    Private Sub txtBan_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBan.TextChanged
        If VB.Len(txtBan.Text) = txtBan.MaxLength Then
            Leer_Banco()
            If bolExisteBan = True Then
                ErrorProv.SetError(txtBan, "")
                ' The balance is shown only when staCnx is "1"; otherwise lblSaldo is cleared.
                If staCnx = "1" Then
                    Exhibe_Saldo()
                Else
                    lblSaldo.Text = ""
                End If
            Else
                Beep()
                ErrorProv.SetError(txtBan, "No existe el banco")
                txtBan.Focus()
                Exit Sub
            End If
            If davCdx2.Count > 0 Then
                If staCnx = "1" Then
                    If ValidaCtaContab() = True Then Crear_PolizaContab()
                End If
            End If
            txtTip.Focus()
        End If
    End Sub
    Private Sub txtBan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBan.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' An empty bank code is allowed: focus simply moves on to the type.
            If VB.Len(txtBan.Text) = 0 Then
                txtTip.Focus()
                Exit Sub
            End If
            ' Left-pads with zeros to two characters, so "7" becomes "07"; filling the field this
            ' way is what lets TextChanged run the lookup.
            txtBan.Text = StrDup(2 - Len(txtBan.Text), "0") & txtBan.Text
        End If
    End Sub
    Private Sub txtBan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBan.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        ' Bank codes accept only digits and control keys, with no dot or minus sign.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Same full-length trigger as for the bank. An unknown warehouse stops here.
    ''' </summary>
    Private Sub txtAlm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlm.TextChanged
        If VB.Len(txtAlm.Text) = txtAlm.MaxLength Then
            Leer_Almacen()
            If bolExisteAlm = True Then
                ErrorProv.SetError(txtAlm, "")
                If staCnx = "1" Then
                    ' With staCnx "1", a warehouse that has no account in strCtaAlm is flagged,
                    ' but the flow continues and is not stopped.
                    If VB.Len(strCtaAlm) <> 0 Then
                        ErrorProv.SetError(txtAlm, "")
                    Else
                        Beep()
                        ErrorProv.SetError(txtAlm, "El almacén no tiene asignada cuenta contable")
                        txtAlm.Focus()
                    End If
                End If
            Else
                Beep()
                ErrorProv.SetError(txtAlm, "No existe el almacén")
                txtAlm.Focus()
                Exit Sub
            End If
            ' The warehouse equal to strAlmGto takes the expense path. Position 22 of modVecCxp
            ' set to "1" opens two dialogs in turn; any other value opens only
            ' frmCxp_CatCtaDesMay2.
            If txtAlm.Text = strAlmGto Then
                Exhibir_IvaIsr()
                Dim strClv = Mid(modVecCxp, 22, 1)
                Select Case strClv
                    Case "1"
                        Cursor.Current = Cursors.WaitCursor
                        ' Position 26 chooses the dialog pair. "1" sets mGto and mStaGto to 0 and
                        ' uses frmCxp_ConsultarDep then frmCxp_CatCtaDesMay. Any other value sets
                        ' both to 1 and uses frmCxp_ConsultarLoc then frmCxp_CatCtaDesMay2.
                        If Mid(modVecCxp, 26, 1) = "1" Then
                            mStaGto = 0
                            mGto = 0
                            Dim frmCagRef As New frmCxp_ConsultarDep
                            frmCagRef.ShowDialog()
                        Else
                            mGto = 1
                            mStaGto = 1
                            Dim frmCagRef As New frmCxp_ConsultarLoc
                            frmCagRef.ShowDialog()
                        End If

                        Cursor.Current = Cursors.Default
                        ' If the first dialog leaves modClaveCec empty, the handler ends here.
                        ' That skips the account dialog, the voucher rebuild and the move of focus
                        ' to the document.
                        If modClaveCec = "" Then Exit Sub
                        Cursor.Current = Cursors.WaitCursor
                        If Mid(modVecCxp, 26, 1) = "1" Then
                            mStaGto = 0
                            mGto = 0
                            Dim frmCagRef As New frmCxp_CatCtaDesMay
                            frmCagRef.ShowDialog()
                        Else
                            mGto = 1
                            mStaGto = 1
                            Dim frmCagRef As New frmCxp_CatCtaDesMay2
                            frmCagRef.ShowDialog()
                        End If
                        Cursor.Current = Cursors.Default
                    Case Else
                        ' Any exception from this dialog is swallowed, and the code below still
                        ' copies modClaveCnt and modNomCta.
                        Try
                            mGto = 1
                            mStaGto = 1
                            Dim frmCagRef As New frmCxp_CatCtaDesMay2
                            frmCagRef.ShowDialog()
                        Catch ex As Exception
                        End Try
                End Select
                ' The account picked in the dialog comes back in modClaveCnt and modNomCta. It is
                ' kept in mCtaGto and mNomCtaGto, and the label shows mDep with the account name.
                mCtaGto = modClaveCnt
                mNomCtaGto = modNomCta
                lblAlm.Text = mDep & "   " & modNomCta
            Else
                ' Any other warehouse resets mGto and hides the btnIva and btnIsr buttons.
                mGto = 0
                btnIva.Visible = False
                btnIsr.Visible = False
            End If
            'Prepara poliza
            If davCdx2.Count > 0 Then
                If staCnx = "1" Then
                    If ValidaCtaContab() = True Then Crear_PolizaContab()
                End If
            End If
            txtDoc.Focus()
        End If
    End Sub
    Private Sub txtAlm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If VB.Len(txtAlm.Text) = 0 Then
                txtAlm.Focus()
                Exit Sub
            End If
            ' Left-pads with zeros to three characters, so "5" becomes "005", which can then fire
            ' the TextChanged lookup.
            txtAlm.Text = StrDup(3 - Len(txtAlm.Text), "0") & txtAlm.Text
        End If

    End Sub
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
    ''' <summary>
    ''' Choosing another suffix repeats the existence check of Exhibe_InfoDoc for the new key.
    ''' Unlike that method, it disables saving on failure and does not enable or lock any fields.
    ''' For "0" with an empty document, no lookup runs.
    ''' </summary>
    Private Sub cmbNum_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNum.SelectedIndexChanged
        strNum = cmbNum.SelectedItem
        strClave = txtDoc.Text.Trim & strNum
        Select Case strNatu
            Case "0"
                'Factura
                If VB.Len(txtDoc.Text) <> 0 Then
                    strDoc = "SELECT * FROM vwDoc WHERE aPrv = " & PreparaStr(txtPrv.Text.Trim) & " AND aDoc = " & PreparaStr(txtDoc.Text.Trim) & " AND aNum = " & PreparaStr(cmbNum.SelectedItem)
                    Leer_Doc()
                    If bolExisteDoc = True Then
                        ErrorProv.SetError(txtDoc, "")
                        txtImp.Focus()
                    Else
                        Beep()
                        ErrorProv.SetError(txtDoc, "El documento_numero_proveedor no existe")
                        txtDoc.Focus()
                        ActivarInactivar_Grabar(False)
                        Exit Sub
                    End If
                End If
                ' Only the invoice case rebuilds the description, because the suffix is part of
                ' it.
                If txtTip.Text = strMP3 Then
                    txtDes.Text = Mid(lblTip.Text.Trim & " " & txtDoc.Text.Trim & "/" & cmbNum.SelectedItem.ToString & " " & lblPrv.Text.Trim & " " & mBanDes & " " & mCtaBanDes, 1, 150)
                Else
                    txtDes.Text = Mid(lblTip.Text.Trim & " " & txtDoc.Text.Trim & "/" & cmbNum.SelectedItem.ToString & " " & lblPrv.Text.Trim, 1, 150)
                End If
                Dim Prv As String = lblPrv.Text.Trim
            Case "1"
                'De retorno
                strDoc = "SELECT * FROM vwDoc WHERE aPrv = " & PreparaStr(txtPrv.Text.Trim) & " AND aDoc = " & PreparaStr(txtDoc.Text.Trim) & " AND aNum = " & PreparaStr(cmbNum.SelectedItem)
                Leer_Doc()
                If bolExisteDoc = True Then
                    Beep()
                    ErrorProv.SetError(txtDoc, "El documento ya existe")
                    txtDoc.Focus()
                    ActivarInactivar_Grabar(False)
                    Exit Sub
                Else
                    ErrorProv.SetError(txtDoc, "")
                    txtImp.Focus()
                End If
            Case Else
                txtImp.Focus()
        End Select
        ' Saving is enabled whenever there is document text and the lookup did not fail.
        If VB.Len(txtDoc.Text) <> 0 Then ActivarInactivar_Grabar(True)
    End Sub
    ''' <summary>
    ''' Rebuilds the voucher when staCnx is "1", without the davCdx2 check used elsewhere. It then
    ''' enables saving if an amount is present and moves focus to the description.
    ''' </summary>
    Private Sub Exhibe_Importe()
        'Prepara poliza
        If staCnx = "1" Then
            If ValidaCtaContab() = True Then Crear_PolizaContab()
        End If
        If VB.Len(txtImp.Text) <> 0 Then ActivarInactivar_Grabar(True)
        txtDes.Focus()
    End Sub
    ''' <summary>
    ''' Enter or Down takes the amount into decImp, and into decGto, the expense that Guardar's
    ''' budget checks test, as frmCxp_MovimientosMult.Grabar.vb and frmCxp_Prorrateo do. A payment
    ''' spread over several documents (option 13) is spread first in frmCxp_ConsultarPagosMult,
    ''' which reads the supplier and the amount in modClavePrv, modNomPrv and moddecImp and hands
    ''' the documents back in modDavDoc, modDecFalta and modConcepto. Then the voucher is built and
    ''' saving enabled.
    ''' </summary>
    Private Sub txtImp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Val reads only the leading number, so "abc" and "0.00" are rejected here. "1,000"
            ' gives 1 and passes on to the stricter conversion below.
            If Val(txtImp.Text) = 0 Then
                Beep()
                ErrorProv.SetError(txtImp, "Debe ser diferente de cero")
                txtImp.Focus()
                Exit Sub
            End If
            Try
                ' The conversion can still fail on text that Val accepted: "1-2" has a Val of 1,
                ' but throws here and is reported as not valid.
                decImp = txtImp.Text
            Catch ex As Exception
                decImp = 0
                Beep()
                ErrorProv.SetError(txtImp, "Importe no valido")
                txtImp.Focus()
                Exit Sub
            End Try
            decGto = decImp
            txtImp.Text = Format(decImp, "#,##0.00")
            ErrorProv.SetError(txtImp, "")
            ' Multiple-document payment applies only to invoices, and only when position 13 of
            ' modVecCxp is "1".
            If strNatu = "0" And Mid(modVecCxp, 13, 1) = "1" Then
                ' moddecImp is also the default amount of the query screens' filters: it is put
                ' back once the dialog closes.
                Dim decImpAnt As Decimal = moddecImp
                modClavePrv = txtPrv.Text.Trim
                modNomPrv = lblPrv.Text.Trim
                moddecImp = decImp
                Dim frmPag As New frmCxp_ConsultarPagosMult
                frmPag.ShowDialog()
                moddecImp = decImpAnt
            End If
            Exhibe_Importe()
        End If
    End Sub
    Private Sub txtImp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) Or e.KeyChar = Chr(45) Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtImp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp.KeyUp
        ' Up or Escape goes back to the document number.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtDoc.Focus()
        End If
    End Sub
    ''' <summary>
    ''' For invoices, moving the date also moves the due date by intDias. With intDias 30, the due
    ''' date lands 30 days after the new date, and zero or negative keeps it on the same day.
    ''' </summary>
    Private Sub dtpFec_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        Select Case strNatu
            Case "0"
                'Factura
                If intDias > 0 Then
                    ' Assigning dtpVen fires dtpVen_ValueChanged, which recomputes intDias from
                    ' both pickers before the lines below run again.
                    dtpVen.Value = dtpFec.Value.Date.AddDays(intDias).ToShortDateString
                Else
                    dtpVen.Value = dtpFec.Value.ToShortDateString
                End If
            Case Else
        End Select
        Try
            ' DateDiff counts day boundaries from the date to the due date. The 1st to the 31st
            ' gives 30, and a due date before the date gives a negative count.
            intDias = DateDiff(DateInterval.Day, dtpFec.Value, dtpVen.Value)
        Catch ex As Exception
            intDias = 0
        End Try
        txtDias.Text = intDias.ToString
        txtDias.Focus()
    End Sub
    ''' <summary>
    ''' Keeps txtDias in step with the two pickers whenever the due date changes, whether the user
    ''' or code changed it.
    ''' </summary>
    Private Sub dtpVen_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpVen.ValueChanged
        Try
            intDias = DateDiff(DateInterval.Day, dtpFec.Value, dtpVen.Value)
        Catch ex As Exception
            intDias = 0
        End Try
        txtDias.Text = intDias.ToString
        txtDias.Focus()
    End Sub
    Private Sub txtDias_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                ' Implicit conversion; empty text throws and becomes 0.
                intDias = txtDias.Text
            Catch ex As Exception
                intDias = 0
            End Try
            ' A positive day count sets the due date to the date plus those days. Zero sets it to
            ' today, not to dtpFec. The dtpVen change then recomputes intDias and txtDias from the
            ' pickers.
            If intDias > 0 Then
                dtpVen.Value = dtpFec.Value.Date.AddDays(intDias).ToShortDateString
            Else
                dtpVen.Value = Today.ToShortDateString
            End If
            ' Focus moves to the description after the dtpVen handler has moved it to txtDias.
            txtDes.Focus()
        End If
    End Sub
    Private Sub txtDias_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDias.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtDias_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDias.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtImp.Focus()
        End If
    End Sub
    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
        ' Enter on the description rebuilds the voucher under the usual guard, then loops focus
        ' back to the amount.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            'Prepara poliza
            If davCdx2.Count > 0 Then
                If staCnx = "1" Then
                    If ValidaCtaContab() = True Then Crear_PolizaContab()
                End If
            End If
            txtImp.Focus()
        End If
    End Sub
    Private Sub txtDes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            ' Going back from the description: an invoice returns to the document, because its
            ' days field is locked, and a return note returns to the days.
            Select Case strNatu
                Case "0"
                    'Factura
                    txtDoc.Focus()
                Case "1"
                    'Nota de retorno
                    txtDias.Focus()
            End Select
        End If
    End Sub
    Private Sub mnuConPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPrv.Click
        Dim frmCagRef As New frmCxp_ConsultaProveedores
        frmCagRef.ShowDialog()
        ' An empty modClavePrv means no supplier was chosen; otherwise the code is placed in
        ' txtPrv.
        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = modClavePrv
        End If
    End Sub
    Private Sub mnuAltPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltPrv.Click
        Dim frmCagRef As New frmCxp_AltaProv
        frmCagRef.ShowDialog()
        txtPrv.Focus()
    End Sub
    Private Sub mnuConAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAlm.Click
        ' mGto is reset before the warehouse query, so the dialog is not in expense mode. A chosen
        ' code placed in txtAlm fires its TextChanged lookup once it is full length.
        mGto = 0
        Dim frmCagRef As New frmCxp_ConsultaAlmacen
        frmCagRef.ShowDialog()
        If modClaveAlm = "" Then
            txtAlm.Focus()
        Else
            txtAlm.Text = modClaveAlm
        End If
    End Sub
    Private Sub mnuAltAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltAlm.Click
        Dim frmCagRef As New frmCxp_AltaAlmacen
        frmCagRef.ShowDialog()
        txtAlm.Focus()
    End Sub
    Private Sub mnuConTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConTip.Click
        ' modNat is set to 2 before the types query opens.
        modNat = 2
        Dim frmCagRef As New frmCxp_ConsultarTipos
        frmCagRef.ShowDialog()
        If modClaveTip = "" Then
            txtTip.Focus()
        Else
            txtTip.Text = modClaveTip
        End If
    End Sub
    Private Sub mnuAltTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltTip.Click
        Dim frmCagRef As New frmCxp_AltaTipos
        frmCagRef.ShowDialog()
        txtTip.Focus()
    End Sub
    ''' <summary>
    ''' The documents dialog is given modStaRep 0 and the current supplier. modClaveNum is used
    ''' directly as the suffix index.
    ''' </summary>
    Private Sub mnuConDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDoc.Click
        modStaRep = 0
        modClavePrv = txtPrv.Text
        Dim frmCagRef As New frmCxp_ConsultarDocs
        frmCagRef.ShowDialog()
        If modClaveDoc <> "" Then
            txtDoc.Text = modClaveDoc
            ' Setting SelectedIndex fires cmbNum_SelectedIndexChanged with its own check first,
            ' then Exhibe_InfoDoc runs the full lookup, because txtDoc has no TextChanged lookup
            ' of its own.
            cmbNum.SelectedIndex = modClaveNum
            Exhibe_InfoDoc()
        Else
            txtDoc.Focus()
        End If
    End Sub
    Private Sub mniConBan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniConBan.Click
        Dim frmCagRef As New frmCxp_ConsultarBancos
        frmCagRef.ShowDialog()
        ' An empty modClaveBan means the dialog was closed without a choice; otherwise placing the
        ' code in txtBan runs the bank lookup when it is full length.
        If modClaveBan = "" Then
            txtBan.Focus()
        Else
            txtBan.Text = modClaveBan
        End If
    End Sub
    Private Sub mniAltBanl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniAltBanl.Click
        Dim frmCagRef As New frmCxp_AltaBancos
        frmCagRef.ShowDialog()
        txtBan.Focus()
    End Sub
    ''' <summary>
    ''' Exhibe_Cdx2 fills tabCdx in dasCdx, and only its first row is read. With no row, the
    ''' exception sets bolExisteMovs to False and both totals become zero.
    ''' </summary>
    Private Sub Exhibe_Saldos2()
        Exhibe_Cdx2()
        Try
            dr1 = dasCdx.Tables("tabCdx").Rows(0)
            bolExisteMovs = True
        Catch ex As Exception
            bolExisteMovs = False
        End Try
        If bolExisteMovs = True Then
            Try
                ' A null or missing column also falls back to zero, for aDeb here and for aHab
                ' below.
                decCar = dr1("aDeb")
            Catch ex As Exception
                decCar = 0
            End Try
            Try
                decAbo = dr1("aHab")
            Catch ex As Exception
                decAbo = 0
            End Try
        Else
            decCar = 0
            decAbo = 0
        End If
        ' The balance is aHab minus aDeb, and the available amount is decLimCre minus that
        ' balance, with a floor of zero. For example, aDeb 300, aHab 1000 and decLimCre 2000 give
        ' a balance of 700 and 1300 available.
        decSal = decAbo - decCar
        decDis = decLimCre - decSal
        If decDis < 0 Then decDis = 0
        ' A negative balance is shown in red.
        If decSal < 0 Then
            lblSal.ForeColor = Color.Red
        Else
            lblSal.ForeColor = Color.Black
        End If
        lblCar.Text = Format(decCar, "#,##0.00")
        lblAbo.Text = Format(decAbo, "#,##0.00")
        lblSal.Text = Format(decSal, "#,##0.00")
        lblLim.Text = Format(decLimCre, "#,##0.00")
        lblDis.Text = Format(decDis, "#,##0.00")
    End Sub

End Class
End Namespace
