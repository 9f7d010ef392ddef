' Edits and deletes the document movements shown in grdDoc (tables CxpCdx and CxpDoc), cancels or
' deletes the linked policy entries, and filters the grid. The methods share form-level fields
' rather than parameters. grdDoc_Click sets intClave, strClave, strClavePol, strNumPrv and the
' edit controls, and the save, delete and policy routines read those fields later. Save is enabled
' only after that click has passed every check. SQL text is built in strDoc, copied to strDatos
' and run by Actualiza_datos or Actualiza_datosCnt. Calcular_Saldo depends on Calcular_DebHab to
' refill dasCdx with the summed debits and credits of each document.
Imports System.Drawing.Printing
Namespace TelveNix
Partial Public Class frmCxp_ManModCdx
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on single and double click. The refusal checks run in this order: year, origin module,
    ''' then applied payments or multiple payments. Any refusal exits with Save disabled and leaves
    ''' the edit fields as they were. Only when all checks pass is the row loaded into the controls,
    ''' and the audited-month check can still stop it after that.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick, grdDoc.Click
        intCRI = grdDoc.CurrentRowIndex
        ' Mono's DataGrid throws when the current row is set on an empty list.
        If davDoc.Count > 0 Then grdDoc.CurrentRowIndex = intCRI

        If davDoc.Count > 0 Then
            ' Save waits for this row's checks, so a refused row is never saved with the
            ' previous row's values.
            GuardarToolStripButton2.Enabled = False
            ' When connected (modStaCnx "1"), a movement whose year differs from modAno is refused
            ' before anything else is read from the row.
            datFecX = CDate(davDoc(grdDoc.CurrentRowIndex).Item("aFec"))
            intAno = Year(datFecX.Date)
            If modStaCnx = "1" Then
                If intAno <> modAno Then
                    MessageBox.Show("No se permite modificar movimientos de años diferentes." & Chr(13) &
                                    "El año de la Base de Datos es  " & modAno.ToString + "," & Chr(13) &
                                    "y el año del movimiento es del " & intAno.ToString + ".",
                                    "Modificación no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Exit Sub
                End If
            End If

            strClave = davDoc(grdDoc.CurrentRowIndex).Item("aDoc").ToString.Trim
            strNatu = davDoc(grdDoc.CurrentRowIndex).Item("aNat").ToString.Trim
            strCvePrv = davDoc(grdDoc.CurrentRowIndex).Item("aPrv").ToString.Trim
            ' The aPol read is guarded, so a view without that column leaves the policy key empty
            ' instead of failing. The same column is read again further down without a guard.
            Try
                strClavePol = davDoc(grdDoc.CurrentRowIndex).Item("aPol").ToString.Trim
            Catch ex As Exception
                strClavePol = ""
            End Try

            lblDocX.Text = davDoc(grdDoc.CurrentRowIndex).Item("aDoc").ToString.Trim
            Leer_ModErp()
            ' A nature "0" row is refused under modErp "COM" unless character 18 of modVecCxp is
            ' "1". A nature "1" row under modErp "CHP" is refused every time.
            Select Case strNatu
                Case "0" 'OC
                    Select Case modErp
                        Case "COM"
                            If Mid(modVecCxp, 18, 1) <> "1" Then 'Si esta en compras
                                MessageBox.Show("Esta documento fué creado desde Compras." & Chr(13) & _
                                                "Debe modificar el documento en compras.", _
                                                "Modificación no autorizada...", _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Stop)
                                modClavePol = ""
                                Exit Sub
                            End If
                    End Select

                Case "1" 'Pagos cxp
                    Select Case modErp
                        Case "CHP"
                            MessageBox.Show("Esta pago fué creado desde Cheques Póliza." & Chr(13) & _
                                            "Debe cancelar el pago en Cheques Póliza.", _
                                            "Modificación no autorizada...", _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Stop)
                            modClavePol = ""
                            Exit Sub
                    End Select


            End Select
            ' bolMulPag is reset for each click so a previous row's flag does not linger. Nature
            ' "0" is refused when Verificar_PagosCxp sets bolPagos. Nature "1", when connected, is
            ' refused if Leer_Pagos leaves more than one row in davPag; for example, 3 payments on
            ' one policy show the count 3 in the message.
            bolMulPag = False
            Select Case strNatu
                Case "0" 'OC
                    Verificar_PagosCxp()
                    If bolPagos = True Then
                        MessageBox.Show("No se permite modificar el documento " & strClave.Trim & Chr(13) & _
                                        "porque ya tiene pagos aplicados." & Chr(13) & _
                                        "Debe primero cancelar los pagos.", "Modificación no autorizada...", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Case "1" 'Pagos
                    If modStaCnx = "1" Then
                        Leer_Pagos()
                        If davPag.Count() > 1 Then
                            bolMulPag = True
                            MessageBox.Show("La póliza " & strClavePol.Trim & " tiene mútiples pagos (" & davPag.Count().ToString & "). " & _
                                            Chr(13) & _
                                            "No se permite modificar pólizas con " & Chr(13) & _
                                            "pagos múltiples.  Sólo cancelar.", "Modificación no autorizada...", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
                            Exit Sub
                        End If
                    End If
            End Select

            ActivarInactivar_Campos(True)

            ' intClave (aCon) is the key of the CxpCdx row that Proceso_grabar updates and
            ' Proceso_borrar deletes.
            intClave = davDoc(grdDoc.CurrentRowIndex).Item("aCon")

            strNumPrv = davDoc(grdDoc.CurrentRowIndex).Item("aPrv").ToString.Trim

            Leer_Prv2()
            strNomPrv = davDoc(grdDoc.CurrentRowIndex).Item("aNom").ToString.Trim

            lblDocX.Text = davDoc(grdDoc.CurrentRowIndex).Item("aDoc").ToString.Trim
            ' strClave is replaced here by aCve, the CxpDoc key used by saving and deleting. The
            ' earlier aDoc value only fed the refusal messages.
            strClave = davDoc(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim

            ' Leer_Doc is called with this query prepared in strDoc, matching both the document
            ' and the provider.
            strDoc = "SELECT * FROM vwDoc " & _
                    "WHERE aDoc = " & PreparaStr(lblDocX.Text.Trim) & _
                    " AND aPrv = " & PreparaStr(strNumPrv.Trim)
            Leer_Doc()

            lblNumX.Text = davDoc(grdDoc.CurrentRowIndex).Item("aNum").ToString.Trim

            ' Amounts are shown with two decimals and thousands separators, and CDec reads this
            ' text back when saving or deleting.
            txtCarX.Text = davDoc(grdDoc.CurrentRowIndex).Item("aDeb").ToString.Trim
            txtCarX.Text = Format(CDec(txtCarX.Text), "#,##0.00")
            txtAboX.Text = davDoc(grdDoc.CurrentRowIndex).Item("aHab").ToString.Trim
            txtAboX.Text = Format(CDec(txtAboX.Text), "#,##0.00")

            datFecX = CDate(davDoc(grdDoc.CurrentRowIndex).Item("aFec"))
            ' The range is widened before it is narrowed because DateTimePicker throws when
            ' MinDate would exceed MaxDate. For example, going from a month-3 row to a month-5
            ' row, setting MinDate to day 1 of month 5 while MaxDate is still the last day of
            ' month 3 would fail.
            If modStaCnx = "1" Then
                intMes = Month(datFecX.Date)
                intAno = Year(datFecX.Date)
                ' Calcular_UltDia runs after intMes and intAno are set and before ultDia closes
                ' the range at the month's last day, so the date cannot leave the movement's
                ' month.
                Calcular_UltDia()
                dtpFecX.MinDate = New Date(2000, 1, 1)
                dtpFecX.MaxDate = New Date(2099, 12, 31)
                dtpFecX.MinDate = New Date(intAno, intMes, 1)
                dtpFecX.MaxDate = New Date(intAno, intMes, ultDia)
            End If
            dtpFecX.Value = CDate(davDoc(grdDoc.CurrentRowIndex).Item("aFec"))
            dtpVenX.Value = CDate(davDoc(grdDoc.CurrentRowIndex).Item("aVen"))
            ' Days from the movement date to the due date; for example, day 1 to day 31 of one
            ' month gives 30. The result is negative when the due date is earlier.
            lblDiasX.Text = DateDiff(DateInterval.Day, dtpFecX.Value.Date, dtpVenX.Value.Date).ToString
            txtDesX.Text = davDoc(grdDoc.CurrentRowIndex).Item("aDes").ToString.Trim
            strTipMov = davDoc(grdDoc.CurrentRowIndex).Item("aTip").ToString.Trim
            strBanco = davDoc(grdDoc.CurrentRowIndex).Item("aBan").ToString.Trim

            strClavePol = davDoc(grdDoc.CurrentRowIndex).Item("aPol").ToString.Trim

            ' When mIntCnt is 1, character N of modVecAud marks month N as audited, so month 3
            ' reads the third character. The month is padded to two digits: StrDup(1, "0") puts
            ' "0" before "3", and nothing is put before "12". On refusal, Inicializa_Registro
            ' clears the record and Save stays disabled.
            If mIntCnt = 1 Then
                If Mid(modVecAud, Month(dtpFecX.Value.Date), 1) = "1" Then
                    Beep()
                    MessageBox.Show("El mes " & StrDup(2 - Len(Month(dtpFecX.Value).ToString), "0") & _
                                    Month(dtpFecX.Value).ToString & " está auditado." & Chr(13) & _
                                    "Si hay conexión a la Base de Datos, " & Chr(13) & _
                                    "pero no se permite modificar movimientos porque" & Chr(13) & _
                                    "el mes contable está auditado.", "Movimiento no autorizado", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Call Inicializa_Registro()
                    dtpFecX.Focus()
                    Exit Sub
                End If
            End If

            grdDoc.Select(grdDoc.CurrentRowIndex)

            ' Only when connected, the second grid is prepared. A non-empty policy key gives the
            ' label a sunken border, loads the policy with Leer_Pol and totals it with
            ' Calcula_total2.
            If modStaCnx = "1" Then
                Call Carga_FormatoGrid2()
                If strClavePol <> "" Then
                    lblPoliza.BorderStyle = BorderStyle.Fixed3D
                    Leer_Pol()
                    Calcula_total2()
                Else
                    lblPoliza.BorderStyle = BorderStyle.None
                End If
            End If

            lblPoliza.Text = strClavePol.Trim


            ' Exactly one amount box is left editable. With a zero charge, the credit and due date
            ' can be edited. Otherwise only the charge can, and the due date is locked.
            If CDec(txtCarX.Text) = 0 Then
                'CARGO A PROVEEDOR.. ABONO A BANCOS O A DEVOLUCIONES
                txtCarX.Enabled = False
                txtAboX.Enabled = True
                dtpVenX.Enabled = True
                txtAboX.Focus()
            Else
                'ABONO AL PROVEEDOR.. CARGO A COMPRAS O A OTROS.
                txtCarX.Enabled = True
                txtAboX.Enabled = False
                dtpVenX.Enabled = False
                txtCarX.Focus()
            End If
            ' Save becomes available only here, after every refusal check above has been passed
            ' for this row.
            GuardarToolStripButton2.Enabled = True

            ' With modErp "COM" and character 18 of modVecCxp set to "1",
            ' ActivarInactivar_Campos(False) runs after the fields were enabled, and the due date
            ' is switched back on after it.
            If modErp = "COM" Then
                If Mid(modVecCxp, 18, 1) = "1" Then ' Valida si compras esta activo
                    ActivarInactivar_Campos(False)
                    dtpVenX.Enabled = True
                End If
            End If
            ' Marks the loaded movement as an existing one rather than a new entry.
            bolNuevoCdx = False

        End If

    End Sub
    ''' <summary>
    ''' Writes the loaded movement back using the keys left by grdDoc_Click. Dates go out as
    ''' yyyyMMdd text, and amounts that do not parse become 0. CxpDoc is rewritten only when the
    ''' credit is nonzero. The CxpCdx row keyed by intClave is updated in every run that reaches it,
    ''' and the change is then logged with type "M". An exception shows its message and skips the
    ''' remaining steps, and dapDoc is disposed either way.
    ''' </summary>
    Private Sub Proceso_grabar()
        Try
            strFechaG = Format(CDate(dtpFecX.Text), "yyyyMMdd").ToString
            strFechaG2 = Format(CDate(dtpVenX.Text), "yyyyMMdd").ToString

            Try
                decCargo = CDec(txtCarX.Text)
            Catch ex As Exception
                decCargo = 0
            End Try

            Try
                decAbono = CDec(txtAboX.Text)
            Catch ex As Exception
                decAbono = 0
            End Try

            ' For example, a credit of 1,500.00 sets CxpDoc_Imp to 1500 together with both dates.
            ' A charge-only row, whose credit is 0, leaves CxpDoc untouched.
            If decAbono <> 0 Then
                strDoc = "UPDATE CxpDoc SET CxpDoc_Imp = " & PreparaStr(CStr(decAbono)) & _
                         " ,CxpDoc_Fec = " & PreparaStr(strFechaG) & _
                         " ,CxpDoc_Ven = " & PreparaStr(strFechaG2) & _
                         " WHERE CxpDoc_Cve = " & PreparaStr(strClave)
                dapDoc.UpdateCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxp)
                strDatos = strDoc
                Call Actualiza_datos()
            End If

            strDoc = "UPDATE CxpCdx SET " & _
                     "CxpCdx_Deb = " & PreparaStr(CStr(decCargo)) & _
                     " ,CxpCdx_Hab = " & PreparaStr(CStr(decAbono)) & _
                     " ,CxpCdx_Fec = " & PreparaStr(strFechaG) & _
                     " ,CxpCdx_Ven = " & PreparaStr(strFechaG2) & _
                     " ,CxpCdx_Des = " & PreparaStr(txtDesX.Text) & _
                     " WHERE CxpCdx_Con = " & PreparaStr(CStr(intClave))

            dapDoc.UpdateCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxp)
            strDatos = strDoc
            Call Actualiza_datos()
            strTipo = "M"
            ' The log entry records document/number, charge/credit, both dates, and the provider
            ' number and name, as they appear on screen.
            strActividad = "Modificación: Movimiento, " & _
                           lblDocX.Text & "/" & lblNumX.Text & ", " & _
                           txtCarX.Text & "/" & txtAboX.Text & ", " & _
                           dtpFecX.Value.ToShortDateString & " " & _
                           dtpVenX.Value.ToShortDateString & ", " & _
                           strNumPrv & " " & _
                           strNomPrv
            Call Registra_seguridad()

            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Asks for confirmation, with No as the default button. A nonzero charge first deletes the
    ''' CxpDoc row keyed by strClave, then the CxpCdx row keyed by intClave is deleted and the
    ''' action is logged with type "B". Each delete has its own Try, so an exception in the first
    ''' still lets the second run. The beep sounds whether or not the user confirmed.
    ''' </summary>
    Private Sub Proceso_borrar()

        Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
                               MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then

            Try
                decCargo = CDec(txtCarX.Text)
            Catch ex As Exception
                decCargo = 0
            End Try

            Try
                decAbono = CDec(txtAboX.Text)
            Catch ex As Exception
                decAbono = 0
            End Try
            ' Only a row with a charge removes the CxpDoc record; a row with only a credit removes
            ' just its CxpCdx movement.
            If decCargo <> 0 Then

                Try
                    strDoc = "DELETE CxpDoc " & _
                            "WHERE CxpDoc_Cve = " & PreparaStr(strClave)
                    dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxp)
                    strDatos = strDoc
                    Call Actualiza_datos()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    dapDoc.Dispose()
                End Try
            End If

            Try
                strDoc = "DELETE CxpCdx " & _
                        "WHERE CxpCdx_Con = " & PreparaStr(CStr(intClave))
                dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxp)

                strDatos = strDoc
                Call Actualiza_datos()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapDoc.Dispose()
            End Try

            strTipo = "B"
            strActividad = "Modificación: Movimiento, " & _
                           lblDocX.Text & "/" & lblNumX.Text & ", " & _
                           txtCarX.Text & "/" & txtAboX.Text & ", " & _
                           dtpFecX.Value.ToShortDateString & " " & _
                           dtpVenX.Value.ToShortDateString & ", " & _
                           strNumPrv & " " & _
                           strNomPrv
            Call Registra_seguridad()
        End If

        Beep()

    End Sub

    ''' <summary>
    ''' Acts on the policy in strClavePol only when the key is not empty and the connection is on.
    ''' With character 6 of modVecCxp set, the CntCdx lines are kept but renamed "C A N C E L A D O"
    ''' with zero debit and credit. With character 5 set, the CntPol header and CntCdx lines are
    ''' deleted. When both are set, the lines are blanked first and then deleted.
    ''' </summary>
    Private Sub Proceso_BorrarPoliza()

        If Mid(modVecCxp, 6, 1) = "1" Then
            ' Len gives the key length, which converts to True for any nonzero length, so an empty
            ' key skips the step.
            If Len(strClavePol) Then
                If modStaCnx = "1" Then
                    strDoc = "UPDATE CntCdx SET " & _
                            "CntCdx_Nom = " & PreparaStr("C A N C E L A D O") & _
                            " ,CntCdx_Des = " & PreparaStr("C A N C E L A D O") & _
                            " ,CntCdx_Deb = " & PreparaStr(CStr(0)) & _
                            " ,CntCdx_Hab = " & PreparaStr(CStr(0)) & _
                            " WHERE CntCdx_Clave = " & PreparaStr(strClavePol)
                    dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCnt)
                    strDatos = strDoc
                    Call Actualiza_datosCnt()
                    dapDoc.Dispose()
                End If
            End If
        End If
        If Mid(modVecCxp, 5, 1) = "1" Then
            If Len(strClavePol) Then

                If modStaCnx = "1" Then
                    strDoc = "DELETE CntPol WHERE CntPol_Clave = " & PreparaStr(strClavePol)
                    dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCnt)
                    strDatos = strDoc
                    Call Actualiza_datosCnt()
                    dapDoc.Dispose()

                    strDoc = "DELETE CntCdx WHERE CntCdx_Clave = " & PreparaStr(strClavePol)
                    dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCnt)
                    strDatos = strDoc
                    Call Actualiza_datosCnt()
                    dapDoc.Dispose()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the statement in strDatos on the accounting connection. The connection is opened per
    ''' call and closed and disposed in Finally, which is why its connection string is assigned
    ''' again every time. Errors only show a message, so the caller goes on with its next statement.
    ''' </summary>
    Private Sub Actualiza_datosCnt()

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)

            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, _
                             "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' For each row, sums the credits of its document and provider through Calcular_DebHab and
    ''' stores the paid and pending amounts in aAbo and aSal. For example, aImp 1000 with credits of
    ''' 400 gives aAbo 400 and aSal 600. A row whose aCve or aImp cannot be read is skipped and
    ''' keeps its previous aAbo and aSal.
    ''' </summary>
    Private Sub Calcular_Saldo()
        For intI = 0 To davDoc.Count - 1
            grdDoc.UnSelect(intI)
            Try
                dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                strClave = dr1("aCve")
                Try
                    strClavePrv = dr1("aPrv")
                Catch ex As Exception
                    strClavePrv = ""
                End Try
                Try
                    strClaveDoc = dr1("aDoc")
                Catch ex As Exception
                    strClaveDoc = ""
                End Try
                decCar = CDec(dr1("aImp"))
                Call Calcular_DebHab()
                ' With no movements, the grouped query returns no rows, so Rows(0) fails and dr2
                ' becomes Nothing. Reading aHab then fails, decAbo falls to 0, and the balance
                ' equals aImp.
                Try
                    dr2 = dasCdx.Tables("tabCdx").Rows(0)
                Catch ex As Exception
                    dr2 = Nothing
                End Try

                Try
                    decAbo = dr2("aHab")
                Catch ex As Exception
                    decAbo = 0
                End Try

                decSal = decCar - decAbo
            Catch ex As Exception
                Continue For
            End Try

            dr1("aAbo") = decAbo
            dr1("aSal") = decSal

        Next

    End Sub

    ''' <summary>
    ''' Groups CxpCdx by document and provider, and the HAVING clause keeps only the pair in
    ''' strClavePrv and strClaveDoc, so the result has at most one row of summed debits and credits.
    ''' The connection is opened and disposed on each call, and errors only show a message.
    ''' </summary>
    Private Sub Calcular_DebHab()
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()

            strCdx = "SELECT CxpCdx_Doc AS aDoc, " & _
                        "CxpCdx_Prv AS aPrv, " & _
                        "SUM(CxpCdx_Deb) AS aDeb, " & _
                        "SUM(CxpCdx_Hab) AS aHab " & _
                        "FROM CxpCdx " & _
                        "GROUP BY CxpCdx_Doc, CxpCdx_Prv " & _
                        "HAVING CxpCdx_Prv = " & PreparaStr(strClavePrv) & _
                        " AND CxpCdx_Doc = " & PreparaStr(strClaveDoc)

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxp)

            dasCdx = New DataSet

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

    ''' <summary>
    ''' Unbinds the grid, applies the filter, rebinds only when rows remain, refreshes the totals
    ''' and moves to the first row. This order keeps the grid from ever being bound to an empty
    ''' view.
    ''' </summary>
    Private Sub Procesa_grid()


        ' Under Mono a read-only DataGrid whose bound list turns from empty to filled can no longer
        ' move its current row: the grid lets go of the view while the filter changes.
        grdDoc.DataSource = Nothing
        Call Ejecuta_Proceso()

        If davDoc.Count > 0 Then grdDoc.DataSource = davDoc
        Call Exhibe_Totales()

        ' The grid returns to the first row only when the view has rows (with none it is not bound).
        If davDoc.Count > 0 Then
            grdDoc.CurrentRowIndex = 0
            grdDoc.Select(0)
        End If

    End Sub

    ''' <summary>
    ''' Builds the RowFilter for davDoc from the search boxes and keeps a copy in modStrFiltro. The
    ''' date range is always part of the filter; name, provider and document conditions are joined
    ''' to it with AND when they are given.
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        ' Contains-search on the name: Escapa_like prepares the text for LIKE, and single quotes
        ' are doubled so a name with an apostrophe stays inside the literal.
        strFilNombre = "(aNom LIKE '*" + Escapa_like(txtNombre.Text).Replace("'", "''") + "*')"
        strFecha1 = Format(Me.dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(Me.dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & _
                        " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        strFilPrv = "(aPrv = " + PreparaStr(txtPrv.Text.Trim) + ")"
        strFilDoc = "(aDoc = " + PreparaStr(txtDoc.Text.Trim) + ")"
        strFilSal = ""
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        ' Val gives 0 for empty, zero or non-numeric text, so those add no provider condition. For
        ' example, "15" adds it and "abc" does not.
        If Val(txtPrv.Text.Trim) <> 0 Then
            If strFiltro = "" Then
                strFiltro = strFilPrv
            Else
                strFiltro = strFiltro + " AND " + strFilPrv
            End If
        End If
        If strFilSal <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilSal
            Else
                strFiltro = strFiltro + " AND " + strFilSal
            End If
        End If
        ' The date condition is always appended, so the document check below always joins with
        ' AND. A result looks like "(aNom LIKE '*SOL*') AND (aPrv = …) AND (aFec >= … AND aFec <=
        ' …) AND (aDoc = …)".
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro + " AND " + strFilFecha

        End If

        If txtDoc.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilDoc
            Else
                strFiltro = strFiltro + " AND " + strFilDoc
            End If
        End If

        davDoc.RowFilter = strFiltro

        modStrFiltro = strFiltro
        ' A numeric amount is redisplayed with two decimals and separators; non-numeric text is
        ' left as typed.
        If IsNumeric(txtImp.Text) Then
            txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")
        End If


    End Sub

End Class
End Namespace
