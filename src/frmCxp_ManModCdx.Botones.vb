' Handles the toolbar buttons of a payables movement form and the helper routines behind them,
' which read the accounting database (cnnBDCnt) and the payables database (the Cxp connections).
' Each reader sets its connection string, opens, queries, passes its result back through a
' form-level field or flag, and closes everything in Finally. Saving validates the account lines
' of davCdx2, saves the movement, may create and write the accounting entry, and then rebuilds the
' grid. Printing picks a report number in modRep from the report combo and the check boxes, builds
' the filter caption, shows the report form and logs the action. Leer_CtaContab2 only works inside
' Validar_Info, which opens cnnBDCnt for it.
Option Explicit On 

Imports System.Data
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports ClaseImporteConvertirAtexto


Namespace TelveNix
Partial Public Class frmCxp_ManModCdx
    Inherits System.Windows.Forms.Form

    'Instrucciones para acceso a los Catalogos

    Private Sub Leer_ParametrosCnt()
        ' Reads the CntPrm row whose key is strClaveCnt into modVecAud. bolExisteRegistro is set
        ' to True only when a row exists and its third column (index 2) reads as a string.
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm " & _
                     "WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows AndAlso darCnt.Read() Then
                Try
                    ' GetString throws on a DBNull or non-string column; the inner Catch shows the
                    ' error and leaves bolExisteRegistro False.
                    modVecAud = darCnt.GetString(2)
                    bolExisteRegistro = True
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            ' The reader is closed before the connection, and only when ExecuteReader got far
            ' enough to create one.
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets ultDia to the number of days in month intMes of year modAno. Because 1900 is divisible
    ''' by 4, the February test matches year Mod 4. For example, "2024" gives 124 Mod 4 = 0, so 29
    ''' days, and "2023" gives 123 Mod 4 = 3, so 28 days. A month outside 1 to 12 leaves ultDia
    ''' unchanged.
    ''' </summary>
    Private Sub Calcular_UltDia()
        Select Case intMes
            Case 1, 3, 5, 7, 8, 10, 12
                ultDia = 31
            Case 4, 6, 9, 11
                ultDia = 30
            Case 2
                If (Val(modAno) - 1900) Mod 4 = 0 Then
                    ultDia = 29
                Else
                    ultDia = 28
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Looks up the CxpDoc row for document strClave and supplier strCvePrv and puts its thirteenth
    ''' column (index 12) into modErp. modErp is left empty when there is no row or the column is
    ''' not a string, and also when the query fails.
    ''' </summary>
    Private Sub Leer_ModErp()
        modErp = ""
        Try
            cnnBDCxpPol.ConnectionString = modstrcnnBDCxp
            cnnBDCxpPol.Open()
            strPol = "SELECT * FROM CxpDoc WHERE CxpDoc_Doc = @Doc AND CxpDoc_Prv = @Prv"
            cmdPol = New SqlCommand(strPol, cnnBDCxpPol)
            ' If(x, "") sends an empty string when the key is Nothing, so the parameter always has
            ' a value.
            cmdPol.Parameters.AddWithValue("@Doc", If(strClave, ""))
            cmdPol.Parameters.AddWithValue("@Prv", If(strCvePrv, ""))
            dapPol.SelectCommand = New SqlCommand(strPol, cnnBDCxpPol)
            dapPol.SelectCommand.Parameters.AddWithValue("@Doc", If(strClave, ""))
            darPol = cmdPol.ExecuteReader
            If darPol.HasRows AndAlso darPol.Read() Then
                Try
                    ' A DBNull column makes GetString throw; the Catch turns that into an empty
                    ' modErp and shows no message.
                    modErp = darPol.GetString(12)
                Catch ex As Exception
                    modErp = ""
                End Try
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPol.Dispose()
            dapPol.Dispose()
            If darPol IsNot Nothing Then darPol.Close()
            cnnBDCxpPol.Close()
            cnnBDCxpPol.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the filters, then rebuilds and processes the grid, with the wait cursor shown while
    ''' it runs.
    ''' </summary>
    Private Sub NuevoToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton1.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Inicializar_filtros()
        Exhibe_grid()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub GuardarToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton2.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If davCdx2.Count > 0 Then
            ' The account check only runs when there are account lines in davCdx2; when it fails,
            ' nothing is saved.
            If Validar_Info() = False Then Exit Sub
        End If
        ' The movement key is the supplier key followed by the trimmed document and number labels,
        ' e.g. "P01" & "FAC" & "12" gives "P01FAC12".
        strClave = strCvePrv & lblDocX.Text.Trim & lblNumX.Text.Trim
        Proceso_grabar()
        ' The accounting entry is created and then written only when staCnx is "1" and the movement
        ' has one (with no key its lines would be written with a NULL key); both run after the
        ' movement itself is saved.
        If staCnx = "1" And strClavePol <> "" Then
            Crear_PolizaContab()
            Grabar_poliza()
        End If
        Exhibe_grid()
        Procesa_grid()
        ' Exhibe_grid rebuilds the grid, so the row saved in intCRI is selected again to keep the
        ' user's position, when the filtered list still reaches it (a changed date can move the
        ' row out of the date range, and Mono's DataGrid throws on a row it does not have).
        If davDoc.Count > intCRI Then
            grdDoc.UnSelect(grdDoc.CurrentRowIndex)
            grdDoc.CurrentRowIndex = intCRI
            grdDoc.Select(grdDoc.CurrentRowIndex)
        End If
        ' The editing fields are cleared only after the grid has been rebuilt and the row
        ' reselected.
        Inicializa_Registro()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets both date pickers to the earliest and latest CxpCdx_Fec and copies them into datFecha1
    ''' and datFecha2. When a query fails or returns DBNull (an empty table), the assignment throws
    ''' and today's date is used instead. Both pickers are then limited to the range from that
    ''' earliest date to today. The outer Catch is empty, so a failed Open leaves the pickers as
    ''' they were.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDCxpFec.ConnectionString = modstrcnnBDCxp
            cnnBDCxpFec.Open()
            'Fecha Inicial de los Datos en CxpCdx
            strFec = "SELECT MIN(CxpCdx_Fec) FROM CxpCdx"
            cmdFec = New sqlCommand(strFec, cnnBDCxpFec)
            Try
                dtpFechaIni.Value = cmdFec.ExecuteScalar
                datFecha1 = dtpFechaIni.Value
            Catch ex As Exception
                dtpFechaIni.Value = Today.Date
                datFecha1 = Today.Date
            End Try
            'Fecha Final de los Datos en CxpCdx
            strFec = "SELECT MAX(CxpCdx_Fec) FROM CxpCdx"
            cmdFec = New sqlCommand(strFec, cnnBDCxpFec)
            Try
                dtpFechaFin.Value = cmdFec.ExecuteScalar
                datFecha2 = dtpFechaFin.Value
            Catch ex As Exception
                dtpFechaFin.Value = Today.Date
                datFecha2 = Today.Date
            End Try
            ' The limits are set after both values are assigned, so the end picker's lower bound
            ' is the earliest data date.
            dtpFechaIni.MinDate = dtpFechaIni.Value
            dtpFechaIni.MaxDate = Today.Date
            dtpFechaFin.MinDate = dtpFechaIni.Value
            dtpFechaFin.MaxDate = Today.Date
        Catch ex As Exception
        Finally
            cnnBDCxpFec.Close()
            cnnBDCxpFec.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Sets bolPagos to True when vwCdx has at least one row for the current document label and
    ''' supplier with aNat equal to "1"; bolPagos stays False on no rows or on an error.
    ''' </summary>
    Private Sub Verificar_PagosCxp()
        Try
            bolPagos = False
            cnnBDCxpPag.ConnectionString = modstrcnnBDCxp
            cnnBDCxpPag.Open()
            'Asignar el SQL y Configurar el Adaptador
            strPag = "SELECT * FROM vwCdx " & _
                    "WHERE aDoc = " & PreparaStr(lblDocX.Text.Trim) & _
                      " AND aPrv = " & PreparaStr(strCvePrv) & _
                      " AND aNat = " & PreparaStr("1")
            cmdPag = New SqlCommand(strPag, cnnBDCxpPag)
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDCxpPag)

            darPag = cmdPag.ExecuteReader()
            If darPag.HasRows AndAlso darPag.Read Then
                bolPagos = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPag.Dispose()
            dapPag.Dispose()
            If darPag IsNot Nothing Then darPag.Close()
            cnnBDCxpPag.Close()
            cnnBDCxpPag.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads every vwCdx row for the accounting entry strClavePol with aNat equal to "1" into
    ''' dasPag under the table name "tabPag". datPag and davPag then point at that table and at its
    ''' DefaultView, so sorting or filtering davPag changes the table's default view.
    ''' </summary>
    Private Sub Leer_Pagos()
        Try
            bolPagos = False
            cnnBDCxpPag.ConnectionString = modstrcnnBDCxp
            cnnBDCxpPag.Open()
            'Asignar el SQL y Configurar el Adaptador
            strPag = "SELECT * FROM vwCdx " & _
                    "WHERE aPol = " & PreparaStr(strClavePol.Trim) & _
                      " AND aNat = " & PreparaStr("1")
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDCxpPag)
            'Llenar el dataset desde el adaptador
            dasPag = New DataSet
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")
            If dasPag Is Nothing = False Then
                'Instanciar el dataview desde la tabla "tabPag" base
                davPag = New DataView
                davPag = dasPag.Tables("tabPag").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPag.Dispose()
            dasPag.Dispose()
            cnnBDCxpPag.Close()
            cnnBDCxpPag.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Checks each account line of davCdx2 against CntCat. It steps the grid's current row from 0
    ''' upward and reads aCta at that index. The first missing account, or any error while reading,
    ''' shows the message and returns False; otherwise it returns True.
    ''' </summary>
    Private Function Validar_Info() As Boolean
        If davCdx2.Count > 0 Then
            grdCdx2.CurrentRowIndex = 0
        End If
        cnnBDCnt.ConnectionString = modstrcnnBDCnt
        ' The connection is opened once here and reused for every row; Leer_CtaContab2 expects it
        ' already open and does not close it.
        cnnBDCnt.Open()
        For intI = 0 To davCdx2.Count - 1
            Try
                strCtaContab = davCdx2(grdCdx2.CurrentRowIndex)("aCta")
                Leer_CtaContab2()
                If bolExisteCnt = False Then
                    MessageBox.Show("No existe la cuenta contable " & strCtaContab.Trim, "Error en datos...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cnnBDCnt.Close()
                    Return False
                End If
            Catch ex As Exception
                ' This path shows whatever strCtaContab held last, which can be the previous row's
                ' account when reading aCta itself failed.
                MessageBox.Show("No existe la cuenta contable " & strCtaContab.Trim, "Error en datos...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cnnBDCnt.Close()
                Return False
            End Try
            grdCdx2.CurrentRowIndex = intI + 1
        Next
        cnnBDCnt.Close()
        cnnBDCnt.Dispose()
        Return True

    End Function
    ''' <summary>
    ''' Sets bolExisteCnt to True when CntCat has a row whose CntCat_Clave equals strCtaContab. It
    ''' uses the cnnBDCnt connection that the caller has already opened.
    ''' </summary>
    Private Sub Leer_CtaContab2()
        Try
            bolExisteCnt = False
            
            'Asigna el SQL y Configurar adaptador
            strCuenta = "SELECT * FROM CntCat " & _
                    "WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows AndAlso darCuenta.Read Then
                bolExisteCnt = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            ' The reader has to be closed here because the shared connection allows one open
            ' reader, and the next row in Validar_Info runs another query on it.
            If darCuenta IsNot Nothing Then darCuenta.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Builds and shows a report of the movements. The receipt path prints report 25. Otherwise the
    ''' report is chosen from cmbRep and the check boxes, the view is sorted, and the filter caption
    ''' is built.
    ''' </summary>
    Private Sub ImprimirToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton3.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmI As frmCxp_ImpReportes

        If davCdx2.Count > 0 Then
            If Validar_Info() = False Then Exit Sub
        End If
        'Llenar el DataView de acuerdo a los parametros capturados
        modFiltros = ""
        ' An index outside 0 to 3 leaves strMsg with its previous value.
        Select Case cmbRep.SelectedIndex
            Case 0
                strMsg = "Subtotal por fecha"
            Case 1
                strMsg = "Subtotal por proveedor"
            Case 2
                strMsg = "Subtotal por tipo"
            Case 3
                strMsg = "Total documentos"
        End Select
        ' Receipt path: the current row's amount (modClaveAbo) is turned into words in currency "P"
        ' and report 25 is shown; the date, amount and supplier filters are skipped.
        If chkRec.Checked Then
            ' Fills the form fields from the current row only when the list has rows; otherwise
            ' the earlier field values are used.
            If davDoc.Count > 0 Then Asigna_campos()
            claImpTxt.Clase_DblImporte = Convert.ToDouble(modClaveAbo)
            claImpTxt.Clase_StrImporte = ""
            claImpTxt.Clase_StrMoneda = "P"
            claImpTxt.Clase_ConvierteImporteAtexto()
            ' The amount in words is stored in both modImptxt and modImptexto.
            modImptxt = claImpTxt.Clase_StrImporte
            modImptexto = modImptxt
            modRep = 25
            frmI = New frmCxp_ImpReportes
            frmI.ShowDialog()
            frmI.Dispose()
            strTipo = "R"
            strActividad = "Reporte: Movimientos " & strMsg
            Registra_seguridad()
            Exit Sub
        Else
            Try
                modFiltros = strMsg
                'Validar recepcion de parametros
                modFiltros = modFiltros & " - Del " & _
                             Me.dtpFechaIni.Value.ToShortDateString & _
                             " al " & Me.dtpFechaFin.Value.ToShortDateString
                ' The amount appears in the filter text only when a sign other than the first
                ' entry is chosen and a numeric amount is typed.
                If cmbSigno.SelectedIndex <> 0 Then
                    If IsNumeric(Me.txtImp.Text) Then
                        modFiltros = modFiltros & ",  Saldo " & cmbSigno.Text & " " & _
                        Format(CDec(txtImp.Text), "#,##0.00")
                    End If
                End If
                If Me.txtPrv.Text <> "" Then
                    Leer_Prv()
                    If bolExistePrv = True Then
                        modFiltros = modFiltros & ",  " & txtPrv.Text & " " & strNomPrv
                    End If
                End If
                ''Seleccion del Reporte y Tipo de Ordenamiento
                Select Case cmbRep.SelectedIndex
                    Case 0
                        davDoc.Sort = "aFec, aCve"
                        If chkRep.Checked Then
                            modRep = 17
                        Else
                            If chkDes.Checked Then
                                modRep = 29
                            Else
                                modRep = 14
                            End If
                        End If
                    Case 1
                        ' radNum selects sorting by the code columns (aPrv, aTip); otherwise the
                        ' name or description columns (aNom, aDti) are used.
                        If radNum.Checked Then
                            davDoc.Sort = "aPrv, aCve, aFec"
                        Else
                            davDoc.Sort = "aNom, aCve, aFec"
                        End If
                        If chkRep.Checked Then
                            modRep = 18
                        Else
                            modRep = 15
                        End If

                    Case 2
                        If radNum.Checked Then
                            davDoc.Sort = "aTip, aCve, aFec"
                        Else
                            davDoc.Sort = "aDti, aCve, aFec"
                        End If
                        If chkRep.Checked Then
                            If chkDes.Checked Then
                                modRep = 32
                            Else
                                modRep = 19
                            End If
                        Else
                            If chkDes.Checked Then
                                modRep = 31
                            Else
                                modRep = 16
                            End If
                        End If
                    Case 3
                        davDoc.Sort = "aCve, aFec"
                        If chkRep.Checked Then
                            If chkDes.Checked Then
                                modRep = 30
                            Else
                                modRep = 20
                            End If
                        Else
                            If chkDes.Checked Then
                                modRep = 28
                            Else
                                modRep = 6
                            End If
                        End If
                End Select
                ' The report form gets davDoc itself, so the sort set above also stays on the
                ' form's own view after printing.
                modDataView = davDoc
                frmI = New frmCxp_ImpReportes
                frmI.ShowDialog()
                frmI.Dispose()
                ' Each printed report is logged with type "R" and an activity text naming the
                ' report.
                strTipo = "R"
                strActividad = "Reporte: Movimientos " & strMsg
                Registra_seguridad()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the current row into the form's fields with Asigna_campos, then closes the form.
    ''' </summary>
    Private Sub InsertarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton1.Click
        Try
            Asigna_campos()
            ' If Asigna_campos throws, Close is skipped, the error is shown and the form stays open.
            Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same record reset that saving applies at its end.
    ''' </summary>
    Private Sub LimpiarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimpiarToolStripButton.Click
        Inicializa_Registro()
    End Sub

End Class
End Namespace
