' Shows the documents in vwDoc whose aPrv matches modClavePrv and lets the user split the amount
' in moddecImp across them as per-row payments. The data is loaded, each row's aAbo, aSal, aSta
' and aDia are recomputed from CxpCdx sums, and a date and balance filter is applied to davDoc.
' Clicking a row copies it into the detail labels and txtPag. Enter on txtPag writes aPago into
' that row. Once the aPago total equals moddecImp, the view, dataset, table, remaining amount and
' a concept text are passed back through module values and the form closes. Load must call
' Exhibe_grid, then Calcular_Saldo, then Procesa_grid, because each step reads what the one before
' it filled in.
Namespace TelveNix
Public Class frmCxp_ConsultarPagosMult

    Private claExhibeLogo As New TelveNix.claseExhibeLogo
    ''' <summary>
    ''' Exhibe_grid and Calcular_Saldo each set this connection's string, open it and close it;
    ''' Calcular_DebHab runs its queries on it while Calcular_Saldo holds it open.
    ''' </summary>
    Private cnnBDCxp As New System.Data.SqlClient.SqlConnection
    Private cnnBDCxpFec As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpePrv As New System.Data.SqlClient.SqlConnection
    Private dapDoc As New System.Data.SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Holds the table "tabDoc"; davDoc is that table's DefaultView and datDoc is the same table,
    ''' so filters on davDoc hide rows while sums on datDoc still cover every row.
    ''' </summary>
    Private dasDoc As New System.Data.DataSet
    Private cmdDoc As New System.Data.SqlClient.SqlCommand
    Private strDoc As String
    Private davDoc As New System.Data.DataView
    Private davDocX As New System.Data.DataView
    Private datDoc As New System.Data.DataTable
    Private dapPrv As New System.Data.SqlClient.SqlDataAdapter
    Private cmdPrv As New System.Data.SqlClient.SqlCommand
    Private darPrv As System.Data.SqlClient.SqlDataReader
    Private dasPrv As New System.Data.DataSet
    Private strPrv As String
    Private dapFec As New System.Data.SqlClient.SqlDataAdapter
    Private dasFec As New System.Data.DataSet
    Private cmdFec As New System.Data.SqlClient.SqlCommand
    Private strFec As String
    Private davFec As New System.Data.DataView
    Private datFec As New System.Data.DataTable
    ''' <summary>
    ''' Calcular_DebHab reuses these Cdx fields for its per-document sums, and the detail procedures
    ''' reuse them for the grdCdx grid.
    ''' </summary>
    Private davCdx As New System.Data.DataView
    Private dapCdx As New System.Data.SqlClient.SqlDataAdapter
    Private dasCdx As New System.Data.DataSet
    Private datCdx As New System.Data.DataTable
    Private strCdx As String
    Private claRegSeg As New TelveNix.claseRegistraSeguridad
    Private strFiltro As String
    Private strFilNombre As String
    Private strFilPrv As String
    Private strFilSal As String
    Private strClave As String
    Private strNomPrv As String
    Private strFilFecha As String
    Private strMsg As String
    Private strFilSta As String
    Private strFilPag As String
    ''' <summary>
    ''' In Calcular_Saldo, decAbo holds the row's aImp, decCar the summed aDeb and decSal their
    ''' difference.
    ''' </summary>
    Private decCar As Decimal
    Private decAbo As Decimal
    Private decSal As Decimal
    Private decLim As Decimal
    Private decDis As Decimal
    Private decTotDeb As Decimal
    Private decTotHab As Decimal
    Private decTotSal As Decimal
    Private intDias As Integer
    Private intI As Integer
    Private intReg As Integer
    Private intDoc As Integer
    Private intDocX As Integer
    Private intKont As Integer
    ''' <summary>
    ''' aPago of the row last clicked; the limit check adds it back, so re-entering a row's payment
    ''' replaces it instead of counting it twice.
    ''' </summary>
    Private decPagoX As Decimal
    Private bolExistePrv As Boolean
    ''' <summary>
    ''' True while the filter controls are being initialised, so their change events do not refilter
    ''' a grid that has no data yet.
    ''' </summary>
    Private bLoad As Boolean
    Private bolNuevoDoc As Boolean
    Private bolNuevoCdx As Boolean
    Private strFecha1 As String
    Private strFecha2 As String
    Private strSta As String
    Private strConcepto As String
    Private strNum As String
    Private datFecVen As Date
    Private datToday As Date
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private decImp As Decimal
    Private decPagos As Decimal
    Private decTot As Decimal
    Private decTem As Decimal
    ''' <summary>
    ''' decPago is the amount typed, decTotal the sum of aPago over all rows, and decFalta what is
    ''' still unassigned (moddecImp minus decTotal).
    ''' </summary>
    Private decPago As Decimal
    Private decTotal As Decimal
    Private decFalta As Decimal
    Private decDeb As Decimal
    Private strClavePrv As String
    Private strClaveDoc As String
    ''' <summary>
    ''' Grid row saved by grdDoc_Click and restored after a payment is written.
    ''' </summary>
    Private intCRI As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmCxp_ConsultarPagosMult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveDoc = ""

        ' Setting the pickers' values in Limite_Fechas fires ValueChanged; the flag keeps those
        ' events from calling Procesa_grid before Exhibe_grid has loaded rows.
        bLoad = True
        Inicializar_filtros()
        Inicializar_Documento()
        bLoad = False

        ' Calcular_Saldo must run before Procesa_grid sets a filter, because it pairs view indexes
        ' with table row indexes and the two only match while the view is unfiltered.
        Exhibe_grid()
        Calcular_Saldo()
        Procesa_grid()
        Tool_tips()

        modStrSort = ""

        ' When modStaRep is 1, the Close button is disabled, so the form can only be left through
        ' a completed payment split.
        If modStaRep = 1 Then
            tbaPrincipal.Buttons(4).Enabled = False
        End If

        lblPrv.Text = modClavePrv
        lblNomPrv.Text = modNomPrv.Trim
        ' The unassigned amount starts at the full moddecImp whatever aPago values were loaded.
        decFalta = moddecImp
        modDecFalta = decFalta
        decPagoX = 0

    End Sub

#Region "Botones"

    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        ' Only buttons 2 and 4 act; clicks on any other index do nothing.
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2       'Borrar filtros
                Cursor.Current = Cursors.WaitCursor
                Inicializar_filtros()
                Procesa_grid()
                Cursor.Current = Cursors.Default

            Case 4       'Cerrar
                Try
                    ' If no row is current, Asigna_campos throws; the empty Catch then skips Close
                    ' and the form stays open.
                    Asigna_campos()
                    Me.Close()
                Catch ex As Exception
                End Try
        End Select

    End Sub

#End Region

#Region "Pagos"
    Private Sub txtPag_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPag.KeyDown

        ' Enter or Down commits the payment; KeyPress has already marked Enter as handled.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If IsNumeric(txtPag.Text) Then
                decPago = CDec(txtPag.Text)
                txtPag.Text = Format(decPago, "#,##0.00")

                ' Example: moddecImp 1000, 600 already assigned including 200 on this row, gives
                ' decFalta 400 and decPagoX 200. Typing 600 gives 400+200-600 = 0 and is accepted;
                ' 601 is rejected.
                If decFalta + decPagoX - decPago < 0 Then
                    MessageBox.Show("El pago excede el importe del cheque", "Pago no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPag.Focus()
                Else
                    ' Grabar_Pago also clears the detail labels and disables txtPag, so the next
                    ' payment needs a new row click, which refreshes decPagoX.
                    Grabar_Pago()
                    Try
                        ' Compute over the table ignores the view filter; when every aPago is null
                        ' the result cannot become a Decimal, and the Catch turns it into 0.
                        decTotal = datDoc.Compute("SUM(aPago)", "")
                    Catch ex As Exception
                        decTotal = 0
                    End Try

                    decFalta = moddecImp - decTotal
                    grdDoc.CurrentRowIndex = intCRI
                    ' The form closes only on exact equality; a total below moddecImp leaves it
                    ' open for more rows.
                    If decTotal = modDecImp Then
                        ' The total counts payments on rows a filter hides, so every row is handed
                        ' back and enters the concept.
                        davDoc.RowFilter = ""
                        modDavDoc = davDoc
                        modDasDoc = dasDoc
                        modDatDoc = datDoc
                        modDecFalta = decFalta
                        ' The concept is built after the filter is cleared, because
                        ' Define_strConcepto walks table rows using the view's count.
                        Define_strConcepto()
                        modConcepto = strConcepto
                        Me.Close()
                    End If
                End If

            End If
        End If

    End Sub

    Private Sub txtPag_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPag.KeyPress
        ' Enter, Tab and Escape are swallowed here; the KeyDown handler acts on Enter.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
            Exit Sub
        End If
        ' Digits, control keys, '.' and '-' pass through, so text such as "1-2" can still be
        ' typed; KeyDown's IsNumeric check then ignores it.
        If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) And e.KeyChar <> "."c And e.KeyChar <> "-"c Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

#End Region

#Region "Eventos"

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Index 0 means no comparison, as in Ejecuta_Proceso; refiltering also waits until txtImp has
    ''' text, since a non-zero Len counts as True.
    ''' </summary>
    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSigno.SelectedIndexChanged
        If bLoad = False Then
            If cmbSigno.SelectedIndex <> 0 Then
                If Len(txtImp.Text) Then
                    Procesa_grid()
                End If
            End If
        End If
    End Sub

    Private Sub chkVen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If bLoad = False Then
            Procesa_grid()
        End If
    End Sub

#End Region

#Region "Documentos"

    ''' <summary>
    ''' Single and double clicks both load the clicked row into the detail area.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick, grdDoc.Click

        ' Saved so txtPag_KeyDown can return the grid to this row after the payment is written.
        intCRI = grdDoc.CurrentRowIndex
        grdDoc.CurrentRowIndex = intCRI

        If davDoc.Count > 0 Then
            Try
                ' Each column is read in its own Try, so a null or bad value blanks only its own
                ' label.
                lblDoc.Text = davDoc(grdDoc.CurrentRowIndex).Item("aDoc").ToString.Trim
            Catch ex As Exception
                lblDoc.Text = ""
            End Try
            Try
                lblNum.Text = davDoc(grdDoc.CurrentRowIndex).Item("aNum").ToString.Trim
            Catch ex As Exception
                lblNum.Text = ""
            End Try
            Try
                ' Keeps the first ten characters of the value's text, which drops the time part
                ' when dates print in a ten-character form.
                lblFec.Text = Mid(davDoc(grdDoc.CurrentRowIndex).Item("aFec").ToString.Trim, 1, 10)
            Catch ex As Exception
                lblFec.Text = ""
            End Try

            Try
                lblVen.Text = Mid(davDoc(grdDoc.CurrentRowIndex).Item("aVen").ToString.Trim, 1, 10)
            Catch ex As Exception
                lblVen.Text = ""
            End Try
            Try
                lblImp.Text = Format(CDec(davDoc(grdDoc.CurrentRowIndex).Item("aImp")), "#,##0.00").ToString
            Catch ex As Exception
                lblImp.Text = "0.00"
            End Try
            Try
                lblPagos.Text = Format(CDec(davDoc(grdDoc.CurrentRowIndex).Item("aAbo")), "#,##0.00").ToString
            Catch ex As Exception
                lblPagos.Text = "0.00"
            End Try
            Try
                lblSaldo.Text = Format(CDec(davDoc(grdDoc.CurrentRowIndex).Item("aSal")), "#,##0.00").ToString
            Catch ex As Exception
                lblSaldo.Text = "0.00"
            End Try
            Try
                ' The "###" format prints nothing for 0, so a row that is not overdue shows an
                ' empty days label.
                lblDias.Text = Format(CInt(davDoc(grdDoc.CurrentRowIndex).Item("aDia")), "###").ToString.Trim
            Catch ex As Exception
                lblDias.Text = "0"
            End Try
            Try
                txtPag.Text = Format(CDec(davDoc(grdDoc.CurrentRowIndex).Item("aPago")), "#,##0.00").ToString
            Catch ex As Exception
                txtPag.Text = "0.00"
            End Try

            ' Comes from the text just set, so a row whose aPago is null gives 0.
            decPagoX = CDec(txtPag.Text)

            grdDoc.Select(grdDoc.CurrentRowIndex)
            bolNuevoDoc = False
        End If
        ' The payment box is enabled even when the view is empty.
        txtPag.Enabled = True
        txtPag.Focus()
    End Sub

    ''' <summary>
    ''' Totals the rows the filter shows by moving the grid's current row through the view. Example
    ''' with 3 rows: it reads rows 0, 1 and 2, then leaves the grid on row 2. The labels are updated
    ''' only when the view has rows.
    ''' </summary>
    Private Sub Calcula_total()
        ' The count passes through a string and back into an Integer.
        intReg = davDoc.Count.ToString
        grdDoc.CurrentRowIndex = 0
        decImp = 0
        decPagos = 0
        decTot = 0
        For intI = 1 To intReg
            decTem = CDec(davDoc(grdDoc.CurrentRowIndex).Item("aImp"))
            decImp = decImp + decTem
            decTem = CDec(davDoc(grdDoc.CurrentRowIndex).Item("aAbo"))
            decPagos = decPagos + decTem
            decTem = CDec(davDoc(grdDoc.CurrentRowIndex).Item("aSal"))
            decTot = decTot + decTem
            grdDoc.CurrentRowIndex = intI
        Next
        If davDoc.Count > 0 Then
            lblDocs.Text = davDoc.Count.ToString.Trim
            lblCar.Text = Format(decImp, "#,##0.00").ToString
            lblAbo.Text = Format(decPagos, "#,##0.00").ToString
            lblSal.Text = Format(decTot, "#,##0.00").ToString
            grdDoc.CurrentRowIndex = intReg - 1
        End If
    End Sub

    ''' <summary>
    ''' For each row, sets aAbo to the summed aDeb from CxpCdx for the row's aPrv/aDoc pair and aSal
    ''' to aImp minus that sum. It also marks overdue rows in aSta and aDia.
    ''' </summary>
    Private Sub Calcular_Saldo()
        cnnBDCxp.ConnectionString = modstrcnnBDCxp
        cnnBDCxp.Open()

        For intI = 0 To davDoc.Count - 1
            grdDoc.UnSelect(intI)
            Try
                dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                strClave = (dr1.Item("aCve"))
                decAbo = CDec(dr1.Item("aImp"))
                datFecVen = CDate(dr1.Item("aVen"))
                Try
                    strClavePrv = (dr1.Item("aPrv"))
                Catch ex As Exception
                    strClavePrv = ""
                End Try
                Try
                    strClaveDoc = (dr1.Item("aDoc"))
                Catch ex As Exception
                    strClaveDoc = ""
                End Try
                ' Fills dasCdx with at most one summed row for this pair; Calcular_DebHab creates
                ' a new DataSet before Fill, so a pair with no movements leaves it empty.
                Calcular_DebHab()
                Try
                    ' No row leaves dr2 as Nothing; reading aDeb then fails and the Catch sets
                    ' decCar to 0, so the balance equals aImp.
                    dr2 = dasCdx.Tables("tabCdx").Rows(0)
                Catch ex As Exception
                    dr2 = Nothing
                End Try
                Try
                    decCar = CDec(dr2.Item("aDeb"))
                Catch ex As Exception
                    decCar = 0
                End Try
                ' Example: aImp 1500 and summed aDeb 500 give aAbo 500 and aSal 1000.
                decSal = decAbo - decCar

            Catch ex As Exception
                ' A row whose aCve, aImp or aVen cannot be converted is skipped and keeps its
                ' loaded values.
                Continue For
            End Try
            dr1.Item("aAbo") = decCar
            dr1.Item("aSal") = decSal

            ' Example: balance 1000 and aVen ten days before today give aSta 1 and aDia 10; a zero
            ' or negative balance, or a due date today or later, gives 0 and 0.
            If decSal > 0 Then
                datToday = Today
                If datFecVen < datToday Then
                    intDias = DateDiff(DateInterval.Day, datFecVen, datToday)
                    dr1.Item("aSta") = 1
                    dr1.Item("aDia") = intDias
                Else
                    dr1.Item("aSta") = 0
                    dr1.Item("aDia") = 0
                End If
            Else
                dr1.Item("aSta") = 0
                dr1.Item("aDia") = 0
            End If

        Next

        cnnBDCxp.Close()
        cnnBDCxp.Dispose()
    End Sub

    Private Sub Calcular_DebHab()
        Try
            ' The HAVING clause keeps only the group for the requested pair, so the result has
            ' zero or one row.
            strCdx = "SELECT CxpCdx_Doc AS aDoc, CxpCdx_Prv AS aPrv, SUM(CxpCdx_Deb) AS aDeb, SUM(CxpCdx_Hab) AS aHab FROM CxpCdx GROUP BY CxpCdx_Doc, CxpCdx_Prv HAVING CxpCdx_Prv = @Prv AND CxpCdx_Doc = @Doc"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxp)
            ' ParametroStr sends a blank key as DBNull.
            dapCdx.SelectCommand.Parameters.AddWithValue("@Prv", ParametroStr(strClavePrv))
            dapCdx.SelectCommand.Parameters.AddWithValue("@Doc", ParametroStr(strClaveDoc))
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Calcular_Saldo reads the filled result through dasCdx after this returns.
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub

#End Region

#Region "Procedimientos"

    ''' <summary>
    ''' Refilters davDoc, rebinds the grid only when rows remain, recomputes the totals and selects
    ''' the first row.
    ''' </summary>
    Private Sub Procesa_grid()
        ' Under Mono a read-only DataGrid whose bound list turns from empty to filled can no longer
        ' move its current row: the grid lets go of the view while the filter changes.
        grdDoc.DataSource = Nothing
        Ejecuta_Proceso()
        If davDoc.Count > 0 Then grdDoc.DataSource = davDoc
        Exhibe_Totales()
        If davDoc.Count > 0 Then
            grdDoc.CurrentRowIndex = 0
            grdDoc.Select(0)
        End If

    End Sub

    Private Sub Ejecuta_Proceso()

        ' strFecha1 and strFecha2 are set here; the filter below uses short date text instead.
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        ' Both bounds are inclusive, built from the pickers' short date text and quoted by
        ' PreparaStr.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & _
        " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        strFilSal = ""
        If cmbSigno.SelectedIndex <> 0 Then
            If IsNumeric(txtImp.Text) Then
                ' Example: cmbSigno text ">" and txtImp "1,000.50" give CDec 1000.5, which is
                ' passed as text and quoted, giving "(aSal >'1000.5')".
                strFilSal = "(aSal " & cmbSigno.Text & PreparaStr(CDec(txtImp.Text)) & ")"
            End If
        End If

        strFiltro = ""

        If strFilSal <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilSal
            Else
                strFiltro = strFiltro & " AND " & strFilSal
            End If
        End If

        ' The date range is always present; when a balance condition exists it comes first and is
        ' joined with AND.
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If

        davDoc.RowFilter = strFiltro
        ' The same filter text is copied to modStrFiltro.
        modStrFiltro = strFiltro

        ' Reformatted only after the filter text has been built from it.
        If IsNumeric(txtImp.Text) Then
            txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")
        End If

    End Sub

    ''' <summary>
    ''' Lists each row with a positive aPago as "doc/num", in table order, and joins the list with
    ''' ", ". Example: rows A/12 and B/7 with payments and name X give "PAGO F/ A/12, B/7, X". The
    ''' result is cut to 150 characters, and with no paid rows it is empty.
    ''' </summary>
    Private Sub Define_strConcepto()
        strPrv = lblNomPrv.Text.Trim
        intKont = 0
        For intI = 0 To davDoc.Count - 1
            Try
                ' Reads table rows by index up to the view's count; the caller clears the filter
                ' first so the two ranges match.
                dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                strDoc = (dr1.Item("aDoc"))
                strNum = (dr1.Item("aNum"))
                decDeb = CDec(dr1.Item("aPago"))
                ' Rows with a null aNum or aPago fail inside the Try and are left out.
                If decDeb > 0 Then
                    intKont = intKont + 1
                    If intKont = 1 Then
                        strConcepto = strDoc.Trim & "/" & strNum
                    Else
                        strConcepto = strConcepto & ", " & strDoc.Trim & "/" & strNum
                    End If
                End If
            Catch ex As Exception
            End Try
        Next
        Select Case intKont
            Case 0
                strConcepto = ""
            Case 1
                strConcepto = "PAGO F/ " & strConcepto & ", " & strPrv
            Case Else
                strConcepto = "PAGO F/ " & strConcepto & ", " & strPrv
        End Select
        strConcepto = Mid(strConcepto, 1, 150)
    End Sub

    Private Sub Inactivar_campos()
        grdDoc.Enabled = False
        tbaPrincipal.Buttons(2).Enabled = False
        tbaPrincipal.Buttons(4).Enabled = False
    End Sub

    Private Sub Asigna_campos()
        ' Throws when the grid has no current row; tbaPrincipal_ButtonClick catches that.
        modClaveDoc = davDoc(grdDoc.CurrentRowIndex).Item("aDoc").ToString.Trim
        modClaveNum = davDoc(grdDoc.CurrentRowIndex).Item("aNum").ToString.Trim
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdDoc, "Doble click en registro para insertar" & Chr(13) & _
                                    "Click en columna para ordenar" & Chr(13) & _
                                    "Aplica sólo en opción Total.")
    End Sub

    ''' <summary>
    ''' Looks up modClavePrv in OpePrv, takes column index 2 as the name and sets bolExistePrv when
    ''' a row is read. Errors are shown in a message box, and the reader and connection are closed
    ''' in Finally.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            bolExistePrv = False
            intDias = 0
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve"
            cmdPrv = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            cmdPrv.Parameters.AddWithValue("@Cve", ParametroStr(modClavePrv))
            dapPrv.SelectCommand = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader()
            If darPrv.HasRows Then
                If darPrv.Read Then
                    Try
                        strNomPrv = darPrv.GetString(2).Trim  'OpePrv_Nom
                    Catch ex As Exception
                        strNomPrv = ""
                    End Try

                    bolExistePrv = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPrv.Dispose()
            dapPrv.Dispose()
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every vwDoc row for modClavePrv into "tabDoc" and binds its DefaultView. davDoc and
    ''' datDoc therefore share one table, so payments written through the view reach datDoc.Compute.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try

            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()

            strDoc = "SELECT * FROM vwDoc WHERE aPrv = @Prv"
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxp)
            dapDoc.SelectCommand.Parameters.AddWithValue("@Prv", ParametroStr(modClavePrv))
            dasDoc = New DataSet

            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")

            If dasDoc IsNot Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                grdDoc.DataSource = davDoc
            End If

        Catch ex As Exception
            ' On failure davDoc stays empty, and the later load steps work on no rows.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sums aImp and aAbo over the visible rows by stepping the grid's current row, unselecting
    ''' each row as it goes. The labels keep their previous values when the filter leaves no rows.
    ''' </summary>
    Private Sub Exhibe_Totales()
        decTotDeb = 0 : decTotHab = 0 : decTotSal = 0

        If davDoc.Count > 0 Then
            grdDoc.CurrentRowIndex = 0
        End If

        For intI = 0 To davDoc.Count - 1
            decTotDeb += CDec(davDoc(grdDoc.CurrentRowIndex).Item("aImp"))
            decTotHab += CDec(davDoc(grdDoc.CurrentRowIndex).Item("aAbo"))
            decTotSal += CDec(davDoc(grdDoc.CurrentRowIndex).Item("aSal"))

            grdDoc.UnSelect(grdDoc.CurrentRowIndex)
            grdDoc.CurrentRowIndex = intI + 1
        Next

        If davDoc.Count > 0 Then
            ' The shown balance is recomputed from the two totals instead of the summed aSal.
            ' Example: aImp 1500+800 and aAbo 500+800 give 2300-1300 = 1000.
            decTotSal = decTotDeb - decTotHab
            lblDocs.Text = Format(davDoc.Count, "##0")
            lblCar.Text = Format(decTotDeb, "#,##0.00")
            lblAbo.Text = Format(decTotHab, "#,##0.00")
            lblSal.Text = Format(decTotSal, "#,##0.00")
        End If
        If davDoc.Count > 0 Then
            grdDoc.CurrentRowIndex = 0
        End If

    End Sub

    Private Sub Inicializar_filtros()
        ' The comparison sign starts at the index in modintSigno.
        cmbSigno.SelectedIndex = modintSigno
        txtImp.Text = ""
        ' Fills the pickers from the database, which fires ValueChanged; Load guards this with
        ' bLoad.
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' Blanks the detail area and disables txtPag until a row is clicked again.
    ''' </summary>
    Private Sub Inicializar_Documento()
        lblDoc.Text = ""
        lblNum.Text = ""
        lblFec.Text = ""
        lblVen.Text = ""
        lblImp.Text = ""
        lblPagos.Text = ""
        lblSaldo.Text = ""
        lblDias.Text = ""
        txtPag.Text = ""
        txtPag.Enabled = False
    End Sub

    ''' <summary>
    ''' Builds a quoted literal for DataView filter text. Blank input gives the bare word NULL, and
    ''' single quotes are doubled, so a'b becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Value for a SqlCommand parameter: Nothing or blank gives DBNull, otherwise the trimmed text.
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Sets the pickers to the earliest and latest CxpCdx_Fec, then limits both to the range from
    ''' that earliest date up to today.
    ''' </summary>
    Private Sub Limite_Fechas()

        Try

            cnnBDCxpFec.ConnectionString = modstrcnnBDCxp
            cnnBDCxpFec.Open()

            strFec = "SELECT MIN(CxpCdx_Fec) FROM CxpCdx"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDCxpFec)

            Try
                ' An empty table returns DBNull, which cannot be assigned to the picker; the Catch
                ' then uses today.
                dtpFechaIni.Value = cmdFec.ExecuteScalar
            Catch ex As Exception
                dtpFechaIni.Value = Today
            End Try

            strFec = "SELECT MAX(CxpCdx_Fec) FROM CxpCdx"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDCxpFec)

            Try
                dtpFechaFin.Value = cmdFec.ExecuteScalar
            Catch ex As Exception
                dtpFechaFin.Value = Today
            End Try

            ' MinDate comes from the value just loaded; if setting the limits fails, the outer
            ' Catch skips the rest.
            dtpFechaIni.MinDate = CDate(dtpFechaIni.Value)
            dtpFechaIni.MaxDate = Today.Date
            dtpFechaFin.MinDate = CDate(dtpFechaIni.Value)
            dtpFechaFin.MaxDate = Today.Date

        Catch ex As Exception

        Finally
            cnnBDCxpFec.Close()
            cnnBDCxpFec.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes decPago into aPago of the grid's current row through the view, so the change lands in
    ''' the shared table, then clears the detail area.
    ''' </summary>
    Private Sub Grabar_Pago()
        Try
            davDoc(grdDoc.CurrentRowIndex).Item("aPago") = decPago
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        Inicializar_Documento()
    End Sub

#End Region

#Region "Detalle"

    ''' <summary>
    ''' Deletes the selected detail row from davCdx, recomputes the davDoc totals and hides the edit
    ''' buttons. The next Registra_EnGrid then adds a new row.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)

            Calcula_total()
            btnBorrar.Visible = False
            btnGrabar.Visible = False
        End If
        bolNuevoCdx = True
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.DoubleClick, grdCdx.Click
        ' A local index, separate from the field of the same name, because Calcula_total moves
        ' grdDoc's current row.
        Dim intCRI As Integer = grdCdx.CurrentRowIndex
        Calcula_total()
        grdCdx.CurrentRowIndex = intCRI
        If davCdx.Count > 0 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
            btnBorrar.Visible = True
            btnGrabar.Visible = True
            bolNuevoCdx = False
        End If
    End Sub

    ''' <summary>
    ''' When bolNuevoCdx is set, appends a row with aPes 0; otherwise it sets aPes to 0 on grdCdx's
    ''' current row. Either way it ends in new-row mode again.
    ''' </summary>
    Private Sub Registra_EnGrid()
        If bolNuevoCdx Then
            Try
                Dim drwRen As System.Data.DataRowView = davCdx.AddNew
                drwRen.BeginEdit()
                drwRen.Item("aPes") = 0
                drwRen.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            Try
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPes") = 0
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        Calcula_total()
        bolNuevoCdx = True
    End Sub

    Private Sub Exhibe_Doc()
        ' The key is eighteen '0' characters.
        strClave = StrDup(18, "0")

        Try
            strCdx = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)
            dasCdx = New DataSet

            ' Fills "tblCdx" through dapCdx's existing SelectCommand; the strCdx text built above
            ' is not attached to it.
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")

            If dasCdx IsNot Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
                ' Selects the first row only when the grid reports a current row after binding.
                If grdCdx.CurrentRowIndex <> -1 Then
                    grdCdx.CurrentRowIndex = 0
                    grdCdx.Select(0)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Steps grdCdx through each row of davCdx, computing aCan times aUni into decTem. It ends on
    ''' the last row, with decTem holding that row's product.
    ''' </summary>
    Private Sub Calcula_total2()
        intReg = davCdx.Count.ToString
        grdCdx.CurrentRowIndex = 0

        For intI = 1 To intReg
            decTem = CDec(davCdx(grdCdx.CurrentRowIndex).Item("aCan")) * CDec(davCdx(grdCdx.CurrentRowIndex).Item("aUni"))

            grdCdx.CurrentRowIndex = intI
        Next

        If davCdx.Count > 0 Then
            grdCdx.CurrentRowIndex = intReg - 1
        End If

    End Sub

#End Region

End Class
End Namespace
