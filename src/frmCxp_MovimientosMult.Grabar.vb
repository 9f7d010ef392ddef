Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Namespace TelveNix
Partial Public Class frmCxp_MovimientosMult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Captures one movement for a supplier and document and checks the document key against vwDoc.
    ''' It then inserts rows into CxpDoc and CxpCdx and shows the supplier's totals from CxpCdx. The
    ''' handlers share class-level state: strClave, strNatu, decImp, strClavePol and the SQL
    ''' strings. Grabar_Doc relies on strClave and decImp having been set earlier by the document
    ''' and amount handlers. strNatu "0" needs an existing document and books a debit; "1" needs a
    ''' new document, writes it to CxpDoc first, then books a credit. bolErrDatosCxp is the outcome
    ''' of the last Actualiza_datosCxp call.
    ''' </summary>
    Private bolErrDatosCxp As Boolean

    Private Sub txtDoc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDoc.TextChanged
        ' The lookup runs only when the length equals modintDigDoc exactly. Longer text just flags
        ' the field, and shorter text does nothing yet.
        If Len(txtDoc.Text) > modintDigDoc Then
            Beep()
            ErrorProv.SetError(txtDoc, "No debe se mayor a " & modintDigDoc)
            Exit Sub
        ElseIf Len(txtDoc.Text) = modintDigDoc Then
            strNum = CStr(cmbNum.SelectedItem)
            ' The key joins supplier, document and number with no separator. For example, supplier
            ' "P01", document "0042" and number "1" give "P0100421".
            strClave = txtPrv.Text.Trim & txtDoc.Text.Trim & strNum
            ' For strNatu "0" the key must already exist for this supplier. For "1" it must not
            ' exist, because it is about to be created. Any other value skips validation.
            Select Case strNatu
                Case "0"
                    strDoc = "SELECT * FROM vwDoc WHERE aCve = " & PreparaStr(strClave) & " AND aPrv = " & PreparaStr(txtPrv.Text)
                    Leer_Doc()
                    If bolExisteDoc = True Then
                        ErrorProv.SetError(txtDoc, "")
                        txtImp.Focus()
                    Else
                        Beep()
                        ErrorProv.SetError(txtDoc, "El documento_numero_proveedor no existe")
                        txtDoc.Focus()
                    End If
                    If bolExisteDoc = True Then txtImp.Focus()

                Case "1"
                    strDoc = "SELECT * FROM vwDoc WHERE aCve = " & PreparaStr(strClave)
                    Leer_Doc()
                    If bolExisteDoc = True Then
                        Beep()
                        ErrorProv.SetError(txtDoc, "El documento ya existe")
                        txtDoc.Focus()
                    Else
                        ErrorProv.SetError(txtDoc, "")
                        txtImp.Focus()
                    End If
                Case Else
                    txtImp.Focus()
            End Select
            ' The description is rebuilt from the type label, document, number and supplier name.
            ' It is recomputed every time the key is checked, so any manual edit is replaced.
            txtDes.Text = lblTip.Text.Trim & " " & txtDoc.Text.Trim & "/" & cmbNum.SelectedItem.ToString & " " & lblPrv.Text.Trim
            lblPrv.Text.Trim()
        End If
    End Sub

    Private Sub txtDoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDoc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = (Keys.Down) Then
            ' Enter or Down only moves on to the amount when the document is empty. A non-empty
            ' document advances through the lookup in txtDoc_TextChanged instead.
            If Len(txtDoc.Text) = 0 Then
                txtImp.Focus()
            End If
        End If
    End Sub

    Private Sub txtDoc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDoc.KeyPress
        ' Enter, Tab and Escape are swallowed here so they never reach the text. Navigation is
        ' handled in the KeyDown and KeyUp handlers. Only digits and control characters are
        ' accepted.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDoc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDoc.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtDias.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This repeats the key lookup from txtDoc_TextChanged whenever the number changes, whatever
    ''' the document length. Saving is enabled only when a document has been typed.
    ''' </summary>
    Private Sub cmbNum_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNum.SelectedIndexChanged

        strNum = CStr(cmbNum.SelectedItem)
        strClave = txtPrv.Text.Trim & txtDoc.Text.Trim & strNum
        Select Case strNatu
            Case "0"
                strDoc = "SELECT * FROM vwDoc WHERE aCve = " & PreparaStr(strClave) & " AND aPrv = " & PreparaStr(txtPrv.Text)
                Leer_Doc()
                If bolExisteDoc = True Then
                    ErrorProv.SetError(txtDoc, "")
                    txtImp.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtDoc, "El documento_numero_proveedor no existe")
                    txtDoc.Focus()
                End If
            Case "1"
                strDoc = "SELECT * FROM vwDoc WHERE aCve = " & PreparaStr(strClave)
                Leer_Doc()
                If bolExisteDoc = True Then
                    Beep()
                    ErrorProv.SetError(txtDoc, "El documento ya existe")
                    txtDoc.Focus()
                Else
                    ErrorProv.SetError(txtDoc, "")
                    txtImp.Focus()
                End If
            Case Else
                txtImp.Focus()
        End Select

        If Len(txtDoc.Text) = 0 Then
            Exit Sub
        End If
        ActivarInactivar_Grabar(True)
        txtDes.Text = lblTip.Text & " " & txtDoc.Text.Trim & "/" & cmbNum.SelectedItem.ToString & " " & lblPrv.Text.Trim
    End Sub

    Private Sub txtImp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = (Keys.Down) Then
            ' Val reads only the leading numeric part, so "0", "-0" and an empty box are all
            ' rejected as zero. The next step does the strict conversion.
            If Val(txtImp.Text) = 0 Then
                Beep()
                ErrorProv.SetError(txtImp, "Debe ser diferente de cero")
                txtImp.Focus()
                Exit Sub
            Else
                Try
                    ' With Option Strict Off this converts the text implicitly. Text that passes
                    ' Val but is not a single number, such as "1.2.3" (Val 1.2), throws here and
                    ' is reported.
                    decImp = txtImp.Text
                Catch ex As Exception
                    decImp = 0
                    Beep()
                    ErrorProv.SetError(txtImp, "Importe no valido")
                    txtImp.Focus()
                    Exit Sub
                End Try
                ' The text is rewritten in display form, so 1500 becomes "1,500.00". Once the
                ' value reaches this point the text is non-empty, and saving is enabled.
                txtImp.Text = Format(decImp, "#,##0.00")
                ErrorProv.SetError(txtImp, "")
            End If
            If Len(txtImp.Text) = 0 Then
                Exit Sub
            Else
                ActivarInactivar_Grabar(True)
            End If
            txtDes.Focus()
        End If
    End Sub

    Private Sub txtImp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtImp_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtDoc.Focus()
        End If
    End Sub

    Private Sub dtpFec_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged

        ' The due date is the movement date plus intDias days, taken as date only. With intDias 30
        ' it falls thirty days after the selected date. Zero or negative days make the due date
        ' equal the movement date.
        If intDias > 0 Then
            dtpVen.Value = CDate(dtpFec.Value.Date.AddDays(intDias).ToShortDateString)
        Else
            dtpVen.Value = CDate(dtpFec.Value.ToShortDateString)
        End If
        txtDes.Focus()
    End Sub

    Private Sub dtpVen_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpVen.ValueChanged
        txtDes.Focus()
    End Sub

    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = (Keys.Down) Then
            txtImp.Focus()
        End If
    End Sub

    Private Sub txtDes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            ' Up or Escape goes back to the document for strNatu "0" and to the days field for
            ' "1". Other values leave focus where it is.
            Select Case strNatu
                Case "0"
                    txtDoc.Focus()
                Case "1"
                    txtDias.Focus()
            End Select
        End If
    End Sub

    Private Sub mnuConPrv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConPrv.Click
        Dim fm As New frmCxp_ConsultaProveedores
        fm.ShowDialog()
        ' The lookup dialog reports its choice through modClavePrv. An empty value means nothing
        ' was chosen, and focus returns to the supplier box.
        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = modClavePrv
        End If
    End Sub

    Private Sub mnuAltPrv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltPrv.Click
        Dim fm As New frmCxp_AltaProv
        fm.ShowDialog()
        txtPrv.Focus()
    End Sub

    Private Sub mnuConTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConTip.Click
        ' modNat is set to 1 only while the type lookup dialog is open, then reset to 0. The
        ' dialog reads it during that window.
        modNat = 1
        Dim fm As New frmCxp_ConsultarTipos
        fm.ShowDialog()
        modNat = 0
        If modClaveTip = "" Then
            txtTip.Focus()
        Else
            txtTip.Text = modClaveTip
        End If
    End Sub

    Private Sub mnuAltTip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltTip.Click
        Dim fm As New frmCxp_AltaTipos
        fm.ShowDialog()
        txtTip.Focus()
    End Sub

    Private Sub mnuConDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConDoc.Click
        '20101109 PROVEEDOR EN DOCUMENTOS POR PROVEEDOR
        modClavePrv = txtPrv.Text
        Dim fm As New frmCxp_ConsultarDocs
        fm.ShowDialog()
        ' Len is used as a Boolean here: any non-empty modClaveDoc counts as a selection.
        ' modClaveNum is taken as 1-based, so "2" selects index 1 of cmbNum.
        If Len(modClaveDoc) Then
            txtDoc.Text = modClaveDoc
            cmbNum.SelectedIndex = CInt(modClaveNum) - 1
        Else
            txtDoc.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The balance is credits minus debits. For example, aHab 5000 and aDeb 3000 give 2000, and
    ''' with a limit of 10000 the available amount is 8000. A balance of 12000 would give -2000,
    ''' shown as 0.
    ''' </summary>
    Private Sub Exhibe_Saldos2()
        Exhibe_Cdx2()
        Try
            ' Exhibe_Cdx2 returns at most one grouped row for the supplier. When there is none,
            ' Rows(0) throws, and the debit and credit fall back to zero below.
            dr1 = dasCdx.Tables("tabCdx").Rows(0)
        Catch ex As Exception
            dr1 = Nothing
        End Try

        Try
            decCar = dr1.Item("aDeb")
        Catch ex As Exception
            decCar = 0
        End Try

        Try
            decAbo = dr1.Item("aHab")
        Catch ex As Exception
            decAbo = 0
        End Try

        decSal = decAbo - decCar
        decDis = decLimCre - decSal
        If decDis < 0 Then decDis = 0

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

    Private Sub Proceso_Grabar()

        ' strClavePol is cleared before saving and is written into both the CxpDoc and CxpCdx
        ' inserts.
        strClavePol = ""

        Grabar_Doc()

    End Sub

    Private Sub Grabar_Doc()
        Select Case strNatu
            Case "0"
                Grabar_Cdx()
            Case "1"
                '20080521 agrega causacion
                Try
                    strDoc = "INSERT INTO CxpDoc VALUES (" & PreparaStr(strClave) & "," & PreparaStr(txtDoc.Text.Trim) & "," & PreparaStr(strNumTem) & "," & PreparaStr(txtPrv.Text.Trim) & "," & PreparaStr(lblPrv.Text.Trim) & "," & PreparaStr(CStr(decImp)) & "," & PreparaStr(CStr(decLimCre)) & "," & PreparaStr(strFechaG) & "," & PreparaStr(strFechaG2) & "," & PreparaStr(CStr(decTca)) & "," & PreparaStr(txtTip.Text.Trim) & "," & PreparaStr(strClavePol) & "," & PreparaStr("CXP") & ")"
                    dapDoc.InsertCommand = New SqlCommand(strDoc, cnnBDCxp)
                    strDatos = strDoc
                    Actualiza_datosCxp()
                    ' On a failed CxpDoc insert the method returns before Grabar_Cdx, so no CxpCdx
                    ' row is written for that attempt.
                    If bolErrDatosCxp Then Exit Sub
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Finally
                    dapDoc.Dispose()
                End Try
                Grabar_Cdx()
        End Select
    End Sub

    ''' <summary>
    ''' strNatu decides which column gets the amount. "0" puts decImp in debit with strNatX "1", and
    ''' "1" puts it in credit with strNatX "0". For example, 1500 under "1" is written as Deb 0, Hab
    ''' 1500. The description comes from strDesc, not from txtDes.
    ''' </summary>
    Private Sub Grabar_Cdx()
        Select Case strNatu
            Case "0"
                decDeb = decImp
                decHab = 0
                strNatX = "1"
            Case "1"
                decDeb = 0
                decHab = decImp
                strNatX = "0"
        End Select

        Try
            strCdx = "INSERT INTO CxpCdx VALUES (" & PreparaStr(strClave) & "," & PreparaStr(txtDoc.Text.Trim) & "," & PreparaStr(strNumTem) & "," & PreparaStr(txtPrv.Text.Trim) & "," & PreparaStr(lblPrv.Text.Trim) & "," & PreparaStr(strNatX) & "," & PreparaStr(CStr(decDeb)) & "," & PreparaStr(CStr(decHab)) & "," & PreparaStr(strFechaG) & "," & PreparaStr(strFechaG2) & "," & PreparaStr(strDesc) & "," & PreparaStr(CStr(decTca)) & "," & PreparaStr(txtTip.Text.Trim) & "," & PreparaStr(strClavePol) & "," & PreparaStr("") & ")"

            dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDCxp)

            strDatos = strCdx
            Actualiza_datosCxp()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works like Grabar_Doc but takes the document, number, amount and description from the A
    ''' fields (txtDocA, strNumA, decImpA, txtDesA). It goes on to Grabar_CdxA without checking
    ''' bolErrDatosCxp.
    ''' </summary>
    Private Sub Grabar_DocA()
        Select Case strNatu
            Case "0"
                Grabar_CdxA()
            Case "1"
                '20080521 agrega causacion
                Try
                    strDoc = "INSERT INTO CxpDoc VALUES (" & PreparaStr(strClave) & "," & PreparaStr(txtDocA.Text.Trim) & "," & PreparaStr(strNumA) & "," & PreparaStr(txtPrv.Text.Trim) & "," & PreparaStr(lblPrv.Text.Trim) & "," & PreparaStr(CStr(decImpA)) & "," & PreparaStr(CStr(decLimCre)) & "," & PreparaStr(strFechaG) & "," & PreparaStr(strFechaG2) & "," & PreparaStr(CStr(decTca)) & "," & PreparaStr(txtTip.Text.Trim) & "," & PreparaStr(strClavePol) & "," & PreparaStr("CXP") & ")"
                    dapDoc.InsertCommand = New SqlCommand(strDoc, cnnBDCxp)

                    strDatos = strDoc
                    Actualiza_datosCxp()

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    dapDoc.Dispose()
                End Try
                Grabar_CdxA()
        End Select
    End Sub

    ''' <summary>
    ''' Uses the same debit or credit split as Grabar_Cdx, applied to decImpA.
    ''' </summary>
    Private Sub Grabar_CdxA()
        Select Case strNatu
            Case "0"
                decDeb = decImpA
                decHab = 0
                strNatX = "1"
            Case "1"
                decDeb = 0
                decHab = decImpA
                strNatX = "0"
        End Select

        Try
            strCdx = "INSERT INTO CxpCdx VALUES (" & PreparaStr(strClave) & "," & PreparaStr(txtDocA.Text.Trim) & "," & PreparaStr(strNumA) & "," & PreparaStr(txtPrv.Text.Trim) & "," & PreparaStr(lblPrv.Text.Trim) & "," & PreparaStr(strNatX) & "," & PreparaStr(CStr(decDeb)) & "," & PreparaStr(CStr(decHab)) & "," & PreparaStr(strFechaG) & "," & PreparaStr(strFechaG2) & "," & PreparaStr(txtDesA.Text.Trim) & "," & PreparaStr(CStr(decTca)) & "," & PreparaStr(txtTip.Text.Trim) & "," & PreparaStr(strClavePol) & "," & PreparaStr("") & ")"

            dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDCxp)

            strDatos = strCdx
            Actualiza_datosCxp()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on the cnnBDOpe connection string. It opens the connection and closes it again
    ''' on success or failure. Errors are shown to the user but not reported to the caller.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Actualiza_datosCxp()
        ' The flag is reset on every call, so after the call it reflects only this statement.
        ' Grabar_Doc reads it right after the call.
        bolErrDatosCxp = False
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCxp)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrDatosCxp = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Unlike Actualiza_datos, this does not open or close cnnBDOpe. The caller must have the
    ''' connection open and must close it afterwards.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Needs cnnBDCxp to be already open, like Actualiza_datos2, and does not set bolErrDatosCxp.
    ''' </summary>
    Private Sub Actualiza_datosCxp2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCxp)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_Cdx2()
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            ' Grouping by supplier and filtering with HAVING gives one row of debit and credit
            ' sums for this supplier, or none when it has no movements.
            strCdx = "SELECT CxpCdx_Prv AS aPrv, SUM(CxpCdx_Deb) AS aDeb, " & "SUM(CxpCdx_Hab) AS aHab FROM CxpCdx GROUP BY CxpCdx_Prv " & "HAVING CxpCdx_Prv = " & PreparaStr(txtPrv.Text.Trim)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCxp)

            dasCdx = New System.Data.DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try

    End Sub

    Private Sub Exhibe_Doc()
        ' Setting strClave to eighteen "0" characters replaces any key built from the entry
        ' fields. It must be rebuilt before Grabar_Doc runs.
        strClave = StrDup(18, "0")
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp

            cnnBDCxp.Open()
            strCdx = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCxp)

            dasCdx = New System.Data.DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            ' The DataView is the table's DefaultView, so it shows the rows of tblCdx that Fill
            ' just loaded.
            If Not dasCdx Is Nothing Then
                davCdx = New System.Data.DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub

    Private Sub Carga_FormatoCdx()
        strClave = StrDup(18, "0")
        Try
            ' Clear keeps the existing DataSet and empties it before the reload, so dasCdx must
            ' already exist. This version reads through cnnBDOpeCdx using the modstrcnnBDOpe
            ' connection string.
            dasCdx.Clear()
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwMov WHERE aCve  = " & PreparaStr(strClave)
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

End Class
End Namespace
