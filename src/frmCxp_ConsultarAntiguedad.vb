' Builds an accounts-payable aging view per provider: it loads providers into tabPrv with zeroed
' balance and aging columns, loads the documents dated within the chosen range into tabDoc, and
' fills each provider row with an opening balance, debits, credits, balance, overdue amount and
' 1–30, 31–60, 61–90 and over-90 buckets. Exhibe_grid must run before Calcular_Saldo, and
' Calcular_Saldo opens the cnnBDCxp and cnnBDCxpSal connections on which Calcular_SaldoVencido,
' Calcular_CarAbo and Calcular_CarHab_Fecha run their commands. Procesa_grid then applies the
' filter boxes to davPrv and totals the visible rows into the labels. The bLoad flag stops change
' handlers from refiltering while the filter controls are being reset. Choosing a row hands its
' key and name back through modClavePrv and modClaveNom, and printing passes the filtered davPrv
' to frmCxp_ImpReportes through modDataView.
Namespace TelveNix
''' <summary>
''' The per-provider figures live as columns of tabPrv rows (aIni, aCar, aAbo, aSal, aVen, aPorVenc,
''' a30, a60, a90, aM90, aPor); the grid, the totals and the report all read them through the davPrv
''' view of that table.
''' </summary>
Public Class frmCxp_ConsultarAntiguedad

    Private claExhibeLogo As New claseExhibeLogo()

    ''' <summary>
    ''' One connection per task; each method that uses one sets its ConnectionString from
    ''' modstrcnnBDOpe or modstrcnnBDCxp just before Open and closes and disposes it when it is
    ''' done, so no connection stays open between user actions.
    ''' </summary>
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private cnnBDOpeGpo As New SqlClient.SqlConnection
    Private cnnBDOpeSel As New SqlClient.SqlConnection
    Private cnnBDCxp As New SqlClient.SqlConnection
    Private cnnBDCxpSal As New SqlClient.SqlConnection
    Private cnnBDCxpDoc As New SqlClient.SqlConnection
    Private cnnBDCxpCdx As New SqlClient.SqlConnection
    Private cnnBDCxpFec As New SqlClient.SqlConnection
    Private cnnBDOpePrv As New SqlClient.SqlConnection

    ''' <summary>
    ''' Document rows from vwDoc: Calcular_Saldo queries datDoc with Compute, and davDoc is walked
    ''' row by row when each document is aged.
    ''' </summary>
    Private dapDoc As New SqlClient.SqlDataAdapter
    Private dasDoc As New DataSet
    Private cmdDoc As New SqlClient.SqlCommand
    Private strDoc As String
    Private datDoc As New DataTable
    Private davDoc As New DataView

    ''' <summary>
    ''' Provider rows: datPrv and davPrv back the main grid, while cmdPrv and darPrv serve the
    ''' single-key lookup in Leer_Prv.
    ''' </summary>
    Private dapPrv As New SqlClient.SqlDataAdapter
    Private cmdPrv As New SqlClient.SqlCommand
    Private darPrv As SqlClient.SqlDataReader
    Private dasPrv As New DataSet
    Private davPrv As New DataView
    Private datPrv As New DataTable
    Private strPrv As String

    Private dapGpo As New SqlClient.SqlDataAdapter
    Private cmdGpo As New SqlClient.SqlCommand
    Private darGpo As SqlClient.SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String

    Private dapSel As New SqlClient.SqlDataAdapter
    Private cmdSel As New SqlClient.SqlCommand
    Private darSel As SqlClient.SqlDataReader
    Private dasSel As New DataSet
    Private strSel As String


    Private dapFec As New SqlClient.SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlClient.SqlCommand
    Private strFec As String
    Private datFec As New DataTable
    Private davFec As New DataView

    ''' <summary>
    ''' tabCdx holds the result of whichever statement last ran through Calcular_CarAbo,
    ''' Calcular_DebHab or Calcular_Importe; callers read aDeb or aHab from its first row.
    ''' </summary>
    Private davCdx As New DataView
    Private dapCdx As New SqlClient.SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String

    ''' <summary>
    ''' cmdSum is rebuilt for every scalar SUM or COUNT query and runs on whichever connection the
    ''' caller has open.
    ''' </summary>
    Private cmdSum As New SqlClient.SqlCommand
    Private strSum As String

    Private claRegSeg As New claseRegistraSeguridad


    ''' <summary>
    ''' True while the filters are reset in code, so the handlers that test it skip lookups and
    ''' refiltering; it starts True so nothing fires before Load has finished.
    ''' </summary>
    Private bLoad As Boolean = True
    ''' <summary>
    ''' Set once balances have been computed on load or for printing; printing tests it so that,
    ''' when the automatic calculation is off, the rows are computed before the report instead of
    ''' leaving zeros.
    ''' </summary>
    Private bolFec As Boolean


    ''' <summary>
    ''' Pieces of the DataView RowFilter built by Ejecuta_Proceso; a piece is left out of the AND
    ''' chain when its box is empty.
    ''' </summary>
    Private strFiltro As String
    Private strFilNombre As String
    Private strFilPrv As String
    Private strFilSal As String

    Private strClave As String
    Private strNomPrv As String

    Private strFilFecha As String
    Private strMsg As String

    Private strFec1 As String
    Private strFec2 As String

    Private strFilGpo As String
    Private strFilSel As String
    Private strGpoDes As String
    Private strSelDes As String
    Private strFechaG As String
    Private strFilLoc As String

    ''' <summary>
    ''' Scratch amounts shared across methods: the Cdx readers and Calcular_CarHab_Fecha write
    ''' decCar and decAbo, and the caller combines them immediately after the call returns.
    ''' </summary>
    Private decCar As Decimal
    Private decAbo As Decimal
    Private decSal As Decimal
    Private decLim As Decimal
    Private decDis As Decimal

    Private decTotIni As Decimal
    Private decTotDeb As Decimal
    Private decTotHab As Decimal
    Private decTotSal As Decimal

    Private decSaldo As Decimal
    Private decPor As Decimal
    Private decIni As Decimal

    ''' <summary>
    ''' Aging accumulators; in Calcular_SaldosVenc306090 dec120 collects the over-90 part, while
    ''' decM90 holds the over-90 grid total in the totals methods.
    ''' </summary>
    Private decVen As Decimal
    Private decTotVenc As Decimal
    Private decNN As Decimal
    Private dec30 As Decimal
    Private dec60 As Decimal
    Private dec90 As Decimal
    Private decM90 As Decimal
    Private dec120 As Decimal
    Private decPorcTot As Decimal
    Private decSalTot As Decimal
    Private decDif As Decimal


    ''' <summary>
    ''' Form-level loop counters: intI is used by the loops in Calcular_Saldo,
    ''' Calcular_SaldoVencido, the totals methods and Asignar_Porc, so a method called inside one of
    ''' those loops must not change it; intJ and intK serve the inner document loops.
    ''' </summary>
    Private intDias As Integer
    Private intI As Integer
    Private intMax As Integer
    Private intK As Integer
    Private intJ As Integer

    Private bolExistePrv As Boolean
    Private bolExiste As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteSel As Boolean

    Private strFecha1 As String
    Private strFecha2 As String
    Private strFilProveedor As String

    ''' <summary>
    ''' datFecha1 and datFecha2 are the earliest and latest movement dates found by Limite_Fechas,
    ''' or today when none are found; datFecha1 decides whether Calcular_Saldo must compute an
    ''' opening balance.
    ''' </summary>
    Private datFecha1 As System.DateTime
    Private datFecha2 As System.DateTime
    Private datFecha3 As System.DateTime
    Private datFecVen As System.DateTime
    Private datToday As System.DateTime

    ''' <summary>
    ''' dr1 is the provider or document row being written in the current loop; the helpers called
    ''' inside the loop leave it untouched.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow

    ''' <summary>
    ''' Order matters: filters and date limits are set while bLoad is True, and only after that are
    ''' providers loaded and balances computed for those dates. When character 16 of modVecCxp is
    ''' not "1" the calculation runs now and Calcular is disabled; otherwise the grid stays empty
    ''' until Calcular or Imprimir is pressed.
    ''' </summary>
    Private Sub frmCxp_ConsultarAntiguedad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveDoc = ""
        bLoad = True
        Inicializar_filtros()
        bLoad = False

        bolFec = False
        If Mid(modVecCxp, 16, 1) <> "1" Then
            Exhibe_grid()
            Calcular_Saldo()
            Procesa_grid()
            CalcularToolStripButton1.Enabled = False
            ImprimirToolStripButton.Enabled = True
            bolFec = True
        End If


        ' Character 30 of modVecCxp shows or hides the manual filter button.
        If Mid(modVecCxp, 30, 1) <> "1" Then
            FiltrarToolStripButton1.Visible = False
        Else
            FiltrarToolStripButton1.Visible = True
        End If

        Tool_tips()
        modStrSort = ""


        txtNombre.Focus()

        ' With modStaRep equal to 1 the Insertar button cannot hand a provider back; a double
        ' click on a row still does.
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If

        ' Fills lblDoc and lblMov with the row counts of vwDoc and vwCdx; it uses decCar as
        ' scratch, which does no harm here because the balances are already written into tabPrv.
        Calcular_TotDocs()

        ' claseResizeForm scales the form first and then the grid held in mGrd, so mGrd has to be
        ' assigned between the two calls.
        Dim frm As New claseResizeForm()
        frm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdPrv
        frm.ResizeGrid()
        Me.CenterToScreen()


        ' This logo class replaces the image set at the top of Load; if its image or icon fails to
        ' load the error is swallowed and the form opens with the earlier logo.
        Dim l As New claseLogoSierra

        l.clase_ExhibeLogo()

        Try
            PicLogo.Image = l.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Icon = l.clase_icon
        Catch ex As Exception

        End Try


        txtNombre.Focus()

    End Sub

    ''' <summary>
    ''' Reformats and refilters only when the text is numeric and a comparison other than the first
    ''' entry is chosen, because index 0 means no amount filter.
    ''' </summary>
    Private Sub txtImp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImp.LostFocus
        If Not IsNumeric(txtImp.Text) Then Exit Sub
        If cmbSigno.SelectedIndex = 0 Then Exit Sub
        txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")
        Call Procesa_grid()
    End Sub

    ''' <summary>
    ''' Enter or Down applies the amount in the same way as leaving the box.
    ''' </summary>
    Private Sub txtImp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If IsNumeric(txtImp.Text) Then
                If cmbSigno.SelectedIndex = 0 Then Exit Sub
                txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")
                Call Procesa_grid()
            End If
        End If
    End Sub

    Private Sub txtImp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp.KeyPress
        ' Enter, Tab and Esc are marked handled so they are not taken as typed characters, while
        ' KeyDown still sees Enter; apart from control keys, only digits, the point and the minus
        ' sign reach the text.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) _
        And e.KeyChar <> "." And e.KeyChar <> "-" Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The lookup runs only once the key reaches MaxLength, which the zero padding in
    ''' txtPrv_KeyDown produces; an unknown key keeps focus and shows an error marker, while a known
    ''' one refilters and moves on to the name box.
    ''' </summary>
    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged
        If Len(txtPrv.Text) = txtPrv.MaxLength Then
            If Not bLoad Then
                Call Leer_Prv()

                If bolExistePrv Then
                    ErrorProv.SetError(txtPrv, "")
                    Call Procesa_grid()
                    txtNombre.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtPrv, "El proveedor no existe")
                    txtPrv.Focus()
                End If

            End If
        End If
    End Sub

    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPrv.Text) <> 0 Then
                ' Left-pads the key with zeros to five characters, e.g. "39" becomes "00039"; the
                ' change raises TextChanged and with it the lookup.
                txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") & txtPrv.Text
            Else
                txtPrv.Focus()
            End If
        End If
    End Sub

    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress
        ' Only digits and control keys are accepted, so the key stays numeric for the zero
        ' padding.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub mniConPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniConPrv.Click
        ' The chooser returns its selection in modClavePrv; putting it into txtPrv triggers the
        ' usual lookup through TextChanged.
        Dim frmConPrv As New frmCxp_ConsultaProveedores

        frmConPrv.ShowDialog()

        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = modClavePrv
        End If
    End Sub

    ''' <summary>
    ''' A valid new range marks the computed balances as stale: printing is blocked and Calcular is
    ''' enabled until the user recalculates. An inverted range only shows an error and leaves both
    ''' buttons as they are.
    ''' </summary>
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bLoad Then Exit Sub
        If dtpFechaIni.Value <= dtpFechaFin.Value Then
            ImprimirToolStripButton.Enabled = False
            CalcularToolStripButton1.Enabled = True
            ErrorProv.SetError(dtpFechaIni, "")
        Else
            Beep()
            ErrorProv.SetError(dtpFechaIni, "Rango de fecha inválido")
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bLoad Then Exit Sub
        If dtpFechaIni.Value <= dtpFechaFin.Value Then
            ImprimirToolStripButton.Enabled = False
            CalcularToolStripButton1.Enabled = True
            ErrorProv.SetError(dtpFechaFin, "")
        Else
            Beep()
            ErrorProv.SetError(dtpFechaFin, "Rango de fecha inválido")
        End If
    End Sub

    ''' <summary>
    ''' The name filter refilters on every keystroke without a database round trip, since only the
    ''' view's RowFilter changes.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If Not bLoad Then Call Procesa_grid()
    End Sub

    ''' <summary>
    ''' A change of comparison operator refilters only when an amount is already typed.
    ''' </summary>
    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSigno.SelectedIndexChanged
        If bLoad Then Exit Sub
        If cmbSigno.SelectedIndex = 0 Then Exit Sub
        If Len(txtImp.Text) = 0 Then Exit Sub
        Call Procesa_grid()
    End Sub

    ''' <summary>
    ''' Unlike txtPrv this handler does not test bLoad, so the group restored by Inicializar_filtros
    ''' is looked up and filtered as soon as it is assigned.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Call Leer_Gpo()

            If Not bolExisteGpo Then
                Beep()
                ErrorProv.SetError(txtGpo, "No existe el grupo")
                txtGpo.Focus()
            Else
                Call Procesa_grid()
                ErrorProv.SetError(txtGpo, "")
                txtSel.Focus()
            End If

        End If
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) <> 0 Then
                ' Pads the group key to three digits, e.g. "7" becomes "007", so it reaches
                ' MaxLength and the lookup runs.
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            End If
        End If
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Same pattern as the group box: a full-length key is looked up in OpeSel, then the grid is
    ''' refiltered.
    ''' </summary>
    Private Sub txtSel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSel.TextChanged
        If Len(txtSel.Text) = txtSel.MaxLength Then
            Call Leer_Sel()

            If Not bolExisteSel Then
                Beep()
                ErrorProv.SetError(txtSel, "No existe la selección")
                txtSel.Focus()
            Else
                Call Procesa_grid()
                ErrorProv.SetError(txtSel, "")
                txtNombre.Focus()
            End If

        End If
    End Sub

    Private Sub txtSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSel.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtSel.Text) <> 0 Then
                ' Pads the selection key to three digits, e.g. "4" becomes "004".
                txtSel.Text = StrDup(3 - Len(txtSel.Text), "0") & txtSel.Text
            End If
        End If
    End Sub

    Private Sub txtSel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSel.KeyPress
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar)) And Not (Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub mnuConSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConSel.Click
        ' modAc is cleared before the selection chooser opens; the chosen key comes back in
        ' modClaveSel.
        modAc = 0

        Dim frmConSel As New frmCxp_ConsultarSelecciones
        frmConSel.ShowDialog()

        If modClaveSel = "" Then
            txtSel.Focus()
        Else
            txtSel.Text = modClaveSel
            txtNombre.Focus()
        End If
    End Sub

    Private Sub cmnuGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click
        Dim frmConGpo As New frmCxp_ConsultarGrupos

        frmConGpo.ShowDialog()

        ' An empty modClaveGpo means the chooser was closed without a choice.
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            txtPrv.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Selects the whole current row on a click or on keyboard navigation; an index of -1 means the
    ''' view is empty.
    ''' </summary>
    Private Sub grdPrv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPrv.Click, grdPrv.CurrentCellChanged
        If grdPrv.CurrentRowIndex = -1 Then Exit Sub
        grdPrv.Select(grdPrv.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Hands the provider of the current row back through Asigna_campos and closes the form.
    ''' </summary>
    Private Sub grdPrv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPrv.DoubleClick
        If grdPrv.CurrentRowIndex = -1 Then Exit Sub
        Call Asigna_campos()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Computes every provider's balance and aging. The documents in the range are loaded and aged
    ''' first; then for each tabPrv row the opening balance, in-range debits and credits and the
    ''' balance are written, and the overdue total and buckets are summed from tabDoc. cnnBDCxp and
    ''' cnnBDCxpSal must be open before the helpers are called, because Calcular_SaldoVencido and
    ''' Calcular_CarAbo run on cnnBDCxp and Calcular_CarHab_Fecha runs on cnnBDCxpSal.
    ''' </summary>
    Private Sub Calcular_Saldo()
        cnnBDCxp.ConnectionString = modstrcnnBDCxp
        cnnBDCxp.Open()

        cnnBDCxpSal.ConnectionString = modstrcnnBDCxp
        cnnBDCxpSal.Open()

        ' Carga_Docs must come first: Calcular_SaldoVencido walks davDoc and writes the aSal and
        ' aDia values that the bucket sums below read.
        Call Carga_Docs()
        Call Calcular_SaldoVencido()

        intMax = davPrv.Count
        Call Parametros_ProgressBar()

        ' Rows are taken from tabPrv by position while the count comes from davPrv, so the view
        ' must not be filtered here; every caller reloads tabPrv with Exhibe_grid just before.
        For intI = 0 To davPrv.Count - 1
            PBar1.PerformStep()
            grdPrv.UnSelect(intI)

            Try

                dr1 = dasPrv.Tables("tabPrv").Rows(intI)

                ' modClavePrv is set as well because Calcular_CarHab_Fecha filters by it, not by
                ' strClave.
                strClave = dr1("aPrv")
                modClavePrv = strClave


                ' An opening balance is needed only when movements exist before the start date:
                ' credits minus debits from datFecha1 up to the day before the start. For example,
                ' earlier credits of 5,000 and debits of 3,000 give decIni 2,000.
                If datFecha1.Date < dtpFechaIni.Value.Date Then
                    datFecha3 = dtpFechaIni.Value
                    datFecha3 = datFecha3.AddDays(-1)
                    strFec1 = Format(CDate(datFecha1.Date.ToShortDateString), "yyyyMMdd").ToString
                    strFec2 = Format(CDate(datFecha3.Date.ToShortDateString), "yyyyMMdd").ToString
                    strCdx = "EXEC sp_CxpCarPrv " & PreparaStr(strFec1) & "," & PreparaStr(strFec2) & "," & PreparaStr(strClave)
                    Call Calcular_CarAbo()

                    Try
                        ' No row, no table after a failed query, or a null aDeb all end in 0,
                        ' through either the inner or the outer Catch.
                        dr2 = dasCdx.Tables("tabCdx").Rows(0)

                        Try
                            decCar = dr2("aDeb")
                        Catch ex As Exception
                            decCar = 0

                        End Try

                    Catch ex As Exception
                        decCar = 0
                    End Try

                    strCdx = "EXEC sp_CxpAboPrv " & PreparaStr(strFec1) & "," & PreparaStr(strFec2) & "," & PreparaStr(strClave)
                    Call Calcular_CarAbo()

                    Try
                        dr2 = dasCdx.Tables("tabCdx").Rows(0)

                        Try
                            decAbo = dr2("aHab")
                        Catch ex As Exception
                            decAbo = 0
                        End Try

                    Catch ex As Exception
                        decAbo = 0
                    End Try

                    decIni = decAbo - decCar

                Else
                    decIni = 0
                End If

                ' The in-range figures are asked of the same two stored procedures, now with the
                ' selected start and end dates in yyyyMMdd form.
                strFec1 = Format(CDate(dtpFechaIni.Value.Date.ToShortDateString), "yyyyMMdd").ToString
                strFec2 = Format(CDate(dtpFechaFin.Value.Date.ToShortDateString), "yyyyMMdd").ToString

                strCdx = "EXEC sp_CxpCarPrv " & PreparaStr(strFec1) & "," & PreparaStr(strFec2) & "," & PreparaStr(strClave)
                Call Calcular_CarAbo()

                Try
                    dr2 = dasCdx.Tables("tabCdx").Rows(0)

                    Try
                        decCar = dr2("aDeb")
                    Catch ex As Exception
                        decCar = 0
                    End Try

                Catch ex As Exception
                    decCar = 0
                End Try


                strCdx = "EXEC sp_CxpAboPrv " & PreparaStr(strFec1) & "," & PreparaStr(strFec2) & "," & PreparaStr(strClave)
                Call Calcular_CarAbo()

                Try
                    dr2 = dasCdx.Tables("tabCdx").Rows(0)

                    Try
                        decAbo = dr2("aHab")
                    Catch ex As Exception
                        decAbo = 0
                    End Try

                Catch ex As Exception
                    decAbo = 0
                End Try

                ' For example, decIni 2,000 with credits 1,500 and debits 500 gives a balance of
                ' 3,000.
                decSal = decIni + decAbo - decCar

            Catch ex As Exception

                decCar = 0
                decAbo = 0
                decSal = 0

            End Try

            ' These columns are written whether or not the Try succeeded, so every provider row
            ' receives numbers.
            dr1("aIni") = decIni
            dr1("aCar") = decCar
            dr1("aAbo") = decAbo
            dr1("aSal") = decSal
            strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
            strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
            strFilFecha = "(aFec >= " & PreparaStr(strFec1) & " AND aFec <= " & PreparaStr(strFec2) & ")"
            Call Calcular_CarHab_Fecha()
            ' aSal is worked out again as the opening balance plus credits minus debits from vwCdx
            ' inside the selected range.
            decSal = decIni + decAbo - decCar
            dr1("aSal") = decSal


            ' The overdue balance adds aSal over this provider's documents with a nonzero day
            ' count, which Calcular_SaldoVencido sets only for documents past due with an open
            ' balance.
            strFilProveedor = "(aPrv = " & PreparaStr(strClave) & " AND aDia <> " & PreparaStr(CStr(0)) & ")"

            Try
                ' SUM over no matching rows yields DBNull; the Decimal assignment then throws and
                ' the Catch turns it into 0.
                decVen = datDoc.Compute("SUM(aSal)", strFilProveedor)
            Catch ex As Exception
                decVen = 0
            End Try

            dr1("aVen") = decVen
            ' The part not yet due is the balance minus the overdue part, e.g. 3,000 minus 1,200
            ' leaves 1,800.
            dr1("aPorVenc") = decSal - decVen


            ' Buckets by days past due are 1–30, 31–60, 61–90 and over 90, covering every nonzero
            ' aDia counted in aVen; a document 45 days late with 800 open adds 800 to a60.
            strFilProveedor = "(aPrv = " & PreparaStr(strClave) & " AND aDia >= " & PreparaStr(CStr(1)) & " AND aDia <= " & PreparaStr(CStr(30)) & ")"

            Try
                decNN = datDoc.Compute("SUM(aSal)", strFilProveedor)
            Catch ex As Exception
                decNN = 0
            End Try

            dr1("a30") = decNN

            strFilProveedor = "(aPrv = " & PreparaStr(strClave) & " AND aDia >= " & PreparaStr(CStr(31)) & " AND aDia <= " & PreparaStr(CStr(60)) & ")"

            Try
                decNN = datDoc.Compute("SUM(aSal)", strFilProveedor)
            Catch ex As Exception
                decNN = 0
            End Try

            dr1("a60") = decNN

            strFilProveedor = "(aPrv = " & PreparaStr(strClave) & " AND aDia >= " & PreparaStr(CStr(61)) & " AND aDia <= " & PreparaStr(CStr(90)) & ")"

            Try
                decNN = datDoc.Compute("SUM(aSal)", strFilProveedor)
            Catch ex As Exception
                decNN = 0
            End Try

            dr1("a90") = decNN


            strFilProveedor = "(aPrv = " & PreparaStr(strClave) & " AND aDia > " & PreparaStr(CStr(90)) & ")"

            Try
                decNN = datDoc.Compute("SUM(aSal)", strFilProveedor)
            Catch ex As Exception
                decNN = 0
            End Try

            dr1("aM90") = decNN

        Next

        PBar1.Visible = False
        cnnBDCxp.Close()
        cnnBDCxp.Dispose()
        cnnBDCxpSal.Close()
        cnnBDCxpSal.Dispose()

    End Sub

    ''' <summary>
    ''' Ages each loaded document against today's date, not the end of the selected range. Its open
    ''' balance is the amount aImp minus the CxpCdx_Deb total under its key, summed on cnnBDCxp,
    ''' which Calcular_Saldo has opened. A document with a positive balance and a due date before
    ''' today gets aSta 1 and aDia equal to the days late; every other document gets 0 and 0, which
    ''' keeps it out of all overdue sums.
    ''' </summary>
    Private Sub Calcular_SaldoVencido()
        cnnBDCxpCdx.ConnectionString = modstrcnnBDCxp
        cnnBDCxpCdx.Open()

        intMax = davDoc.Count
        Call Parametros_ProgressBar()

        For intI = 0 To davDoc.Count - 1
            PBar1.PerformStep()

            Try

                dr1 = dasDoc.Tables("tabDoc").Rows(intI)

                strClave = dr1("aCve")
                decAbo = dr1("aImp")
                datFecVen = dr1("aVen")

                ' For example, aImp 1,000 with debits of 400 leaves 600 open; with no debits
                ' ExecuteScalar returns DBNull, the assignment throws and decCar becomes 0, so the
                ' whole amount stays open.
                strSum = "SELECT SUM(CxpCdx_Deb) FROM CxpCdx WHERE CxpCdx_Cve = " & PreparaStr(strClave)
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxp)
                Try
                    decCar = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decCar = 0

                End Try
                decSal = decAbo - decCar

            Catch ex As Exception

            End Try

            dr1("aAbo") = decAbo
            dr1("aSal") = decSal


            If decSal > 0 Then
                datToday = Today.Date

                If datFecVen < datToday Then
                    ' DateDiff counts whole days, so a due date five days before today gives aDia
                    ' 5.
                    intDias = DateDiff(DateInterval.Day, datFecVen, datToday)

                    dr1("aSta") = 1
                    dr1("aDia") = intDias
                Else
                    dr1("aSta") = 0
                    dr1("aDia") = 0

                End If
            Else
                dr1("aSta") = 0
                dr1("aDia") = 0
            End If


        Next

        PBar1.Visible = False
        cnnBDCxpCdx.Close()
        cnnBDCxpCdx.Dispose()

    End Sub

    ''' <summary>
    ''' Loads the debit and credit totals of CxpCdx for the key in strClave, grouped by key,
    ''' document and number, into tabCdx on cnnBDCxpCdx, which must already be open. On an error the
    ''' message is shown and dasCdx is left as a new DataSet without tabCdx.
    ''' </summary>
    Private Sub Calcular_Importe()
        Try
            strCdx = "SELECT CxpCdx_Cve AS aCve, CxpCdx_Doc AS aDoc, CxpCdx_Num AS aNum, SUM(CxpCdx_Deb) AS aDeb, SUM(CxpCdx_Hab) AS aHab " & _
            "FROM CxpCdx " & _
            "GROUP BY CxpCdx_Cve, CxpCdx_Doc, CxpCdx_Num " & _
            "HAVING CxpCdx_Cve = " & PreparaStr(strClave)

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxpCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the documents whose aFec lies in the selected range into tabDoc and points davDoc at
    ''' its default view, opening and closing cnnBDCxpDoc itself. On an error the message is shown
    ''' and davDoc and datDoc keep their previous contents.
    ''' </summary>
    Private Sub Carga_Docs()

        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        strFilFecha = "(aFec >= " & PreparaStr(strFecha1) & " AND aFec <= " & PreparaStr(strFecha2) & ")"

        Try
            cnnBDCxpDoc.ConnectionString = modstrcnnBDCxp
            cnnBDCxpDoc.Open()

            strDoc = "SELECT * FROM vwDoc WHERE " & strFilFecha
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxpDoc)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")

            If Not dasDoc Is Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDCxpDoc.Close()
            cnnBDCxpDoc.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Runs sp_CxpSaldoPrv for strClave with bounds built from dtpFechaIni on cnnBDCxp and leaves
    ''' the result in tabCdx; errors are only shown.
    ''' </summary>
    Private Sub Calcular_DebHab()
        Try
            Try

                strFec1 = Format(CDate(dtpFechaIni.Value.Date.ToShortDateString), "yyyyMMdd").ToString
                strFec2 = Format(CDate(dtpFechaIni.Value.Date.ToShortDateString), "yyyyMMdd").ToString
                strCdx = "EXEC sp_CxpSaldoPrv " & PreparaStr(strFec1) & "," & PreparaStr(strFec2) & "," & PreparaStr(strClave)
                dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxp)
                dasCdx = New DataSet
                dapCdx.Fill(dasCdx, "tabCdx")
                datCdx = dasCdx.Tables("tabCdx")

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try

        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes whatever statement the caller placed in strCdx on cnnBDCxp and leaves the result in
    ''' table tabCdx of dasCdx. Because dasCdx is replaced before Fill, a failed query leaves a
    ''' DataSet without tabCdx, so the caller's Rows(0) throws and its Catch sets the amount to 0.
    ''' </summary>
    Private Sub Calcular_CarAbo()
        Try
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxp)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Applies the current filters to davPrv, rebinds the grid only when rows remain, recomputes
    ''' totals and shares over the visible rows, and puts the cursor on the first row.
    ''' </summary>
    Private Sub Procesa_grid()
        ' Under Mono a read-only DataGrid whose bound list turns from empty to filled can no longer
        ' move its current row: the grid lets go of the view while the filter changes.
        grdPrv.DataSource = Nothing
        Call Ejecuta_Proceso()
        If davPrv.Count > 0 Then grdPrv.DataSource = davPrv
        ' Exhibe_Totales reads rows through grdPrv.CurrentRowIndex, so the grid has to be bound to
        ' davPrv again before it runs.
        Call Exhibe_Totales()

        If davPrv.Count > 0 Then grdPrv.CurrentRowIndex = 0
    End Sub

    ''' <summary>
    ''' Builds the RowFilter from the filter boxes, adding a condition only when its box holds a
    ''' value and joining them with AND. For example, name "sa", group "002" and amount 1000 with
    ''' the comparison box showing &gt; give (aNom LIKE '*sa*') AND (aSal &gt;'1000') AND (aGpo =
    ''' '002'). The result is also kept in modStrFiltro.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        ' Quotes are doubled after Escapa_like so a name containing an apostrophe stays inside the
        ' quoted literal.
        strFilNombre = "(aNom LIKE '*" & Replace(Escapa_like(txtNombre.Text), "'", "''") & "*')"
        strFilPrv = "(aPrv = " & PreparaStr(txtPrv.Text.Trim()) & ")"
        strFilGpo = "(aGpo = " & PreparaStr(txtGpo.Text) & ")"
        ' The selection number picks one character of aSel, e.g. txtSel "007" tests
        ' SUBSTRING(aSel,7,1) = '1'.
        strFilSel = "(SUBSTRING(aSel," & CStr(Val(txtSel.Text)) & ",1) = " & _
        PreparaStr(CStr(1)) & ")"

        strFilSal = ""
        If cmbSigno.SelectedIndex <> 0 Then
            If IsNumeric(txtImp.Text) Then
                strFilSal = "(aSal " & cmbSigno.Text & _
                PreparaStr(CStr(CDec(txtImp.Text))) & ")"
            End If
        End If

        strFiltro = ""
        If txtNombre.Text <> "" Then strFiltro = strFilNombre
        ' The provider condition is skipped for a blank or zero key, since Val of either is 0.
        If Val(txtPrv.Text.Trim()) <> 0 Then
            If strFiltro = "" Then
                strFiltro = strFilPrv
            Else
                strFiltro = strFiltro & " AND " & strFilPrv
            End If
        End If

        If strFilSal <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilSal
            Else
                strFiltro = strFiltro & " AND " & strFilSal
            End If
        End If

        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro & " AND " & strFilGpo
            End If
        End If

        If txtSel.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilSel
            Else
                strFiltro = strFiltro & " AND " & strFilSel
            End If
        End If

        davPrv.RowFilter = strFiltro
        modStrFiltro = strFiltro

        ' Redisplays the amount with thousands separators and two decimals, e.g. 1500 becomes
        ' 1,500.00.
        If IsNumeric(txtImp.Text) Then txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")
    End Sub

    Private Sub Inactivar_campos()
        grdPrv.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns the current row's key and name through modClavePrv and modClaveNom; the grid index
    ''' lines up with davPrv because the grid is bound to that view.
    ''' </summary>
    Private Sub Asigna_campos()
        modClavePrv = davPrv(grdPrv.CurrentRowIndex)("aPrv").ToString.Trim()
        modClaveNom = davPrv(grdPrv.CurrentRowIndex)("aNom").ToString.Trim()
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdPrv, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Checks that the key in txtPrv exists in OpePrv and keeps the name from the third column in
    ''' strNomPrv for the report caption; bolExistePrv is cleared first, so an error and a missing
    ''' key both read as not found.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            bolExistePrv = False
            intDias = 0
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()

            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(txtPrv.Text.ToString())
            cmdPrv = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)

            dapPrv.SelectCommand = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader()
            If darPrv.HasRows Then
                If darPrv.Read Then
                    Try
                        strNomPrv = darPrv.GetString(2).Trim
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
    ''' Reloads all providers with their city names into a fresh tabPrv, adding zero placeholder
    ''' columns that Calcular_Saldo and Asignar_Porc fill later; the new default view replaces
    ''' davPrv and is bound to the grid. The INNER JOIN keeps only providers whose city key exists
    ''' in OpeCiu.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrv = "SELECT OpePrv_Cve AS aPrv, OpePrv_Rfc AS aRfc, OpePrv_Nom AS aNom, " & _
            "OpePrv_Dom AS aDom, OpePrv_Col AS aCol, OpePrv_Ciu AS aCiu, OpeCiu_Ciu AS aNci, " & _
            "OpePrv_Cp AS aCp, OpePrv_Tel AS aTel, OpePrv_Fax AS aFax, OpePrv_Ema AS aEma, " & _
            "OpePrv_Fol AS aFol, OpePrv_Cur AS aCur, OpePrv_Gpo AS aGpo, OpePrv_Sel AS aSel, " & _
            "OpePrv_Tte AS aTte, OpePrv_Top AS aTop, OpePrv_Cta AS aCta, OpePrv_CtaNom AS aCtaNom, " & _
            "OpePrv_Ct2 AS aCt2, OpePrv_Ct2Nom AS aCt2Nom, OpePrv_Dia AS aDia, OpePrv_Cre AS aCre, 0.00 AS aIni, 0.00 AS aCar, 0.00 AS aAbo, " & _
            "0.00 AS aSal, 0 as aNca, 0 as Nabo, 0.00 AS aPor, 0.00 AS aVen, 0.00 AS a30, 0.00 AS a60, 0.00 AS a90, 0.00 AS aM90, 0.00 AS aVenDia, 0.00 AS aPorVenc " & _
            "FROM OpePrv INNER JOIN OpeCiu ON OpePrv_Ciu = OpeCiu_Cve"

            dapPrv.SelectCommand = New SqlClient.SqlCommand(strPrv, cnnBDOpe)
            dasPrv = New DataSet
            dapPrv.Fill(dasPrv, "tabPrv")
            datPrv = dasPrv.Tables("tabPrv")

            If Not dasPrv Is Nothing Then
                davPrv = New DataView
                davPrv = dasPrv.Tables("tabPrv").DefaultView
                grdPrv.DataSource = davPrv
            End If
        Catch ex As Exception

            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapPrv.Dispose()
            dasPrv.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sums the balance, overdue and bucket columns of the visible rows into the total labels by
    ''' moving the grid's current row, and works out decPorcTot as the overdue share of the total
    ''' balance, e.g. 2,500 overdue of 10,000 gives 25.
    ''' </summary>
    Private Sub Exhibe_Totales2()
        decTotSal = 0
        decTotVenc = 0
        dec30 = 0
        dec60 = 0
        dec90 = 0
        decM90 = 0
        decDif = 0

        If davPrv.Count > 0 Then
            For intI = 0 To davPrv.Count - 1
                grdPrv.CurrentRowIndex = intI

                decTotSal = decTotSal + CDec(davPrv(grdPrv.CurrentRowIndex)("aSal"))
                decTotVenc = decTotVenc + CDec(davPrv(grdPrv.CurrentRowIndex)("aVen"))
                dec30 = dec30 + CDec(davPrv(grdPrv.CurrentRowIndex)("a30"))
                dec60 = dec60 + CDec(davPrv(grdPrv.CurrentRowIndex)("a60"))
                dec90 = dec90 + CDec(davPrv(grdPrv.CurrentRowIndex)("a90"))
                decM90 = decM90 + CDec(davPrv(grdPrv.CurrentRowIndex)("aM90"))

                grdPrv.UnSelect(grdPrv.CurrentRowIndex)

            Next
            If decTotSal > 0 Then
                decPorcTot = (decTotVenc / decTotSal) * 100
            Else
                decPorcTot = 0
            End If

            lblDocs.Text = Format(davPrv.Count, "##0")
            lblSal.Text = Format(decTotSal, "#,##0.00")
            lblPorVenc.Text = Format(decTotSal - decTotVenc, "#,##0.00")
            lblVenc.Text = Format(decTotVenc, "#,##0.00")

            lbl30.Text = Format(dec30, "#,##0.00")
            lbl60.Text = Format(dec60, "#,##0.00")
            lbl90.Text = Format(dec90, "#,##0.00")
            lblm90.Text = Format(decM90, "#,##0.00")

        End If

        If davPrv.Count > 0 Then grdPrv.CurrentRowIndex = 0
    End Sub

    ''' <summary>
    ''' Totals the visible rows by stepping the grid's current row from 0 and reading davPrv at that
    ''' index, then shows the count and sums and calls Asignar_Porc. lblPorVenc shows the part not
    ''' yet due, total balance minus total overdue. With no rows the labels keep their previous
    ''' text.
    ''' </summary>
    Private Sub Exhibe_Totales()
        decTotIni = 0
        decTotDeb = 0
        decTotHab = 0
        decTotSal = 0
        decTotVenc = 0
        dec30 = 0
        dec60 = 0
        dec90 = 0
        decM90 = 0
        decDif = 0

        If davPrv.Count > 0 Then
            grdPrv.CurrentRowIndex = 0
            For intI = 0 To davPrv.Count - 1
                decTotIni = decTotIni + CDec(davPrv(grdPrv.CurrentRowIndex)("aIni"))
                decTotDeb = decTotDeb + CDec(davPrv(grdPrv.CurrentRowIndex)("aCar"))
                decTotHab = decTotHab + CDec(davPrv(grdPrv.CurrentRowIndex)("aAbo"))

                decTotSal = decTotSal + CDec(davPrv(grdPrv.CurrentRowIndex)("aSal"))
                decTotVenc = decTotVenc + CDec(davPrv(grdPrv.CurrentRowIndex)("aVen"))
                decDif = decDif + CDec(davPrv(grdPrv.CurrentRowIndex)("aVen"))

                dec30 = dec30 + CDec(davPrv(grdPrv.CurrentRowIndex)("a30"))
                dec60 = dec60 + CDec(davPrv(grdPrv.CurrentRowIndex)("a60"))
                dec90 = dec90 + CDec(davPrv(grdPrv.CurrentRowIndex)("a90"))
                decM90 = decM90 + CDec(davPrv(grdPrv.CurrentRowIndex)("aM90"))

                grdPrv.UnSelect(grdPrv.CurrentRowIndex)
                grdPrv.CurrentRowIndex = intI + 1

            Next

            lblDocs.Text = Format(davPrv.Count, "##0")
            lblSal.Text = Format(decTotSal, "#,##0.00")
            lblPorVenc.Text = Format(decTotSal - decTotVenc, "#,##0.00")
            lblVenc.Text = Format(decTotVenc, "#,##0.00")

            lbl30.Text = Format(dec30, "#,##0.00")
            lbl60.Text = Format(dec60, "#,##0.00")
            lbl90.Text = Format(dec90, "#,##0.00")
            lblm90.Text = Format(decM90, "#,##0.00")


            Call Asignar_Porc()

        End If
        If davPrv.Count > 0 Then grdPrv.CurrentRowIndex = 0

    End Sub

    ''' <summary>
    ''' Writes each visible provider's share of the total balance into aPor, e.g. 2,500 of 10,000
    ''' gives 25. The total is read back from lblSal; a zero or unreadable total is replaced by 1 so
    ''' the division cannot fail.
    ''' </summary>
    Private Sub Asignar_Porc()

        Try
            decSaldo = CDec(lblSal.Text)
        Catch ex As Exception
            decSaldo = 1
        End Try

        If decSaldo = 0 Then decSaldo = 1


        For intI = 0 To davPrv.Count - 1
            grdPrv.UnSelect(intI)
            Try
                ' The rows are those of the filtered view, the same ones lblSal adds up.
                dr1 = davPrv(intI).Row
                strClave = dr1("aPrv")
                decPor = (dr1("aSal") / decSaldo) * 100
            Catch ex As Exception
                decPor = 0

            End Try

            dr1("aPor") = decPor

        Next
    End Sub

    ''' <summary>
    ''' Clears name and provider, restores group, selection, comparison and amount from module-held
    ''' defaults, then resets the date pickers; callers set bLoad first so the handlers that test it
    ''' do nothing.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        txtPrv.Text = ""
        txtGpo.Text = modstrGpo
        txtSel.Text = modstrSel
        cmbSigno.SelectedIndex = modintSigno
        txtImp.Text = moddecImp
        Call Limite_Fechas()

    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' Esta función prepara un valor para ser utilizado en
        ' una instrucción SQL.
        If strValor.Trim() = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim() & "'"
    End Function

    ''' <summary>
    ''' Sets the pickers to the earliest and latest movement dates in CxpCdx and then bounds them:
    ''' the start from the earliest date up to today, the end from the start up to today. Any
    ''' failure in opening or querying is swallowed, and the Finally closes the connection in every
    ''' case.
    ''' </summary>
    Private Sub Limite_Fechas()

        Try

            Try
                cnnBDCxpFec.ConnectionString = modstrcnnBDCxp
                cnnBDCxpFec.Open()

                strFec = "SELECT MIN(CxpCdx_Fec) FROM CxpCdx"
                cmdFec = New SqlClient.SqlCommand(strFec, cnnBDCxpFec)
                Try
                    ' MIN and MAX return DBNull when CxpCdx is empty; the assignment then throws
                    ' and the picker and datFecha1 fall back to today.
                    dtpFechaIni.Value = cmdFec.ExecuteScalar()
                    datFecha1 = dtpFechaIni.Value
                Catch ex As Exception
                    dtpFechaIni.Value = Today.Date
                    datFecha1 = Today.Date
                End Try

                strFec = "SELECT MAX(CxpCdx_Fec) FROM CxpCdx"
                cmdFec = New SqlClient.SqlCommand(strFec, cnnBDCxpFec)
                Try
                    dtpFechaFin.Value = cmdFec.ExecuteScalar()
                    datFecha2 = dtpFechaFin.Value
                Catch ex As Exception
                    dtpFechaFin.Value = Today.Date
                    datFecha2 = Today.Date
                End Try

                ' MinDate follows the value just set, so the user cannot choose a start before the
                ' first movement, where Calcular_Saldo's opening balance begins.
                dtpFechaIni.MinDate = dtpFechaIni.Value
                dtpFechaIni.MaxDate = Today.Date
                dtpFechaFin.MinDate = dtpFechaIni.Value
                dtpFechaFin.MaxDate = Today.Date

            Catch ex As Exception

            End Try

        Finally
            cnnBDCxpFec.Close()
            cnnBDCxpFec.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Confirms the group key in OpeGpo and keeps its description from the second column in
    ''' strGpoDes for the report caption; bolExisteGpo stays False after an error or when no row is
    ''' found.
    ''' </summary>
    Private Sub Leer_Gpo()
        bolExisteGpo = False
        Try
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()

            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(txtGpo.Text)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)

            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                Try
                    darGpo.Read()
                    strGpoDes = darGpo.GetString(1).Trim
                Catch ex As Exception
                    strGpoDes = ""
                End Try
                bolExisteGpo = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Confirms the selection key in OpeSel and keeps its description in strSelDes, following the
    ''' same rules as Leer_Gpo.
    ''' </summary>
    Private Sub Leer_Sel()
        bolExisteSel = False
        Try
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()

            strSel = "SELECT * FROM OpeSel WHERE OpeSel_Clave = " & PreparaStr(txtSel.Text)
            cmdSel = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)

            dapSel.SelectCommand = New SqlClient.SqlCommand(strSel, cnnBDOpeSel)
            darSel = cmdSel.ExecuteReader()
            If darSel.HasRows Then
                Try
                    darSel.Read()
                    strSelDes = darSel.GetString(1).Trim
                Catch ex As Exception
                    strSelDes = ""
                End Try
                bolExisteSel = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdSel.Dispose()
            dapSel.Dispose()
            If darSel IsNot Nothing Then darSel.Close()
            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Callers set intMax to the number of rows they are about to step through; each PerformStep
    ''' then advances the bar by one.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Alternative calculation driven by the grid's current row: the balance is credits minus
    ''' debits of vwCdx within the range with no opening balance, and overdue amounts are measured
    ''' against the end of the range instead of today. It opens the four Cxp connections its helpers
    ''' use and closes them after the loop.
    ''' </summary>
    Private Sub Calcular_Saldo2()
        cnnBDCxp.ConnectionString = modstrcnnBDCxp
        cnnBDCxp.Open()

        cnnBDCxpDoc.ConnectionString = modstrcnnBDCxp
        cnnBDCxpDoc.Open()

        cnnBDCxpSal.ConnectionString = modstrcnnBDCxp
        cnnBDCxpSal.Open()

        cnnBDCxpCdx.ConnectionString = modstrcnnBDCxp
        cnnBDCxpCdx.Open()

        intMax = davPrv.Count
        Call Parametros_ProgressBar()

        For intI = 0 To davPrv.Count - 1
            PBar1.PerformStep()

            grdPrv.CurrentRowIndex = intI
            grdPrv.Select(intI)

            modClavePrv = davPrv(grdPrv.CurrentRowIndex)("aPrv")

            If modClavePrv = "00039" Then
                modClavePrv = modClavePrv
            End If

            strFec1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
            strFec2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString

            strFilFecha = "(aFec >= " & PreparaStr(strFec1) & " AND aFec <= " & PreparaStr(strFec2) & ")"

            Call Calcular_CarHab_Fecha()
            ' For example, credits of 4,000 and debits of 1,000 in the range give aSal 3,000.
            decSal = decAbo - decCar
            davPrv(grdPrv.CurrentRowIndex)("aSal") = decSal


            strFechaG = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString

            Call Calcular_SaldoVencido2()

            ' Overdue is the credits already due before the end date minus all debits up to it,
            ' floored at 0; e.g. 2,000 due and 2,500 paid gives 0, not -500.
            decVen = decAbo - decCar
            If decVen < 0 Then decVen = 0

            davPrv(grdPrv.CurrentRowIndex)("aVen") = decVen
            davPrv(grdPrv.CurrentRowIndex)("aPorVenc") = decSal - decVen

            ' Documents and buckets are worked out only for providers with something overdue; the
            ' others keep the zeros written by Exhibe_grid.
            If decVen > 0 Then
                strFec1 = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
                strFilFecha = "(aVen < " & PreparaStr(strFec1) & ")"
                Call Cargar_DocsVencPorPrv()
                Call Calcular_DiasVencPorDoc()
                Call Calcular_SaldosVenc306090()
            End If

            grdPrv.UnSelect(grdPrv.CurrentRowIndex)

        Next

        PBar1.Visible = False
        cnnBDCxp.Close()
        cnnBDCxp.Dispose()

        cnnBDCxpDoc.Close()
        cnnBDCxpDoc.Dispose()

        cnnBDCxpSal.Close()
        cnnBDCxpSal.Dispose()

        cnnBDCxpCdx.Close()
        cnnBDCxpCdx.Dispose()
    End Sub

    ''' <summary>
    ''' Loads into tabDoc the documents of modClavePrv that match strFilFecha, here those due before
    ''' the end date, on cnnBDCxpDoc, and binds them to grdDoc, whose current row the next two
    ''' methods move through.
    ''' </summary>
    Private Sub Cargar_DocsVencPorPrv()


        Try
            strDoc = "SELECT * FROM vwDoc WHERE " & strFilFecha & " AND aPrv = " & PreparaStr(modClavePrv)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxpDoc)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")

            If Not dasDoc Is Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                grdDoc.DataSource = davDoc
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' For each loaded document the paid part is the debit total in vwCdx under its key with aVen
    ''' before the end date, summed on cnnBDCxpSal, and the open part is the amount minus that,
    ''' floored at 0. Days late are counted up to the end date; a document due 40 days earlier with
    ''' 300 open gets aDia 40 and aSta 1.
    ''' </summary>
    Private Sub Calcular_DiasVencPorDoc()
        strFechaG = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
        For intJ = 0 To davDoc.Count - 1
            grdDoc.CurrentRowIndex = intJ

            Try

                strClave = davDoc(grdDoc.CurrentRowIndex)("aCve")
                decCar = davDoc(grdDoc.CurrentRowIndex)("aImp")
                datFecVen = davDoc(grdDoc.CurrentRowIndex)("aVen")

                strSum = "SELECT SUM(aDeb) FROM vwCdx WHERE aCve = " & PreparaStr(strClave) _
                & " AND aVen < " & PreparaStr(strFechaG)
                cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxpSal)
                Try
                    decAbo = cmdSum.ExecuteScalar
                Catch ex As Exception
                    decAbo = 0

                End Try
                decSal = decCar - decAbo
                If decSal < 0 Then decSal = 0


            Catch ex As Exception

            End Try

            davDoc(grdDoc.CurrentRowIndex)("aAbo") = decAbo
            davDoc(grdDoc.CurrentRowIndex)("aSal") = decSal


            If decSal > 0 Then
                If datFecVen < dtpFechaFin.Value.Date Then
                    intDias = DateDiff(DateInterval.Day, datFecVen, dtpFechaFin.Value.Date)

                    davDoc(grdDoc.CurrentRowIndex)("aSta") = 1
                    davDoc(grdDoc.CurrentRowIndex)("aDia") = intDias
                Else
                    davDoc(grdDoc.CurrentRowIndex)("aSta") = 0
                    davDoc(grdDoc.CurrentRowIndex)("aDia") = 0

                End If
            Else
                davDoc(grdDoc.CurrentRowIndex)("aSta") = 0
                davDoc(grdDoc.CurrentRowIndex)("aDia") = 0
            End If
        Next

    End Sub

    ''' <summary>
    ''' Sums debits into decCar and credits into decAbo from vwCdx for modClavePrv within
    ''' strFilFecha on cnnBDCxpSal; a provider with no movements gets DBNull, which the Catch turns
    ''' into 0.
    ''' </summary>
    Private Sub Calcular_CarHab_Fecha()
        strSum = "SELECT SUM(aDeb) FROM vwCdx WHERE aPrv = " & PreparaStr(modClavePrv) _
        & " AND " & strFilFecha
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxpSal)
        Try
            decCar = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCar = 0

        End Try

        strSum = "SELECT SUM(aHab) FROM vwCdx WHERE aPrv = " & PreparaStr(modClavePrv) _
        & " AND " & strFilFecha
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxpSal)
        Try
            decAbo = cmdSum.ExecuteScalar
        Catch ex As Exception
            decAbo = 0

        End Try

    End Sub

    ''' <summary>
    ''' decCar takes all debits dated up to strFechaG and decAbo only the credits whose due date
    ''' falls before it, so their difference is what has come due and is still unpaid.
    ''' </summary>
    Private Sub Calcular_SaldoVencido2()
        strSum = "SELECT SUM(aDeb) FROM vwCdx WHERE aPrv = " & PreparaStr(modClavePrv) _
        & " AND aFec <= " & PreparaStr(strFechaG)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxpSal)
        Try
            decCar = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCar = 0

        End Try

        strSum = "SELECT SUM(aHab) FROM vwCdx WHERE aPrv = " & PreparaStr(modClavePrv) _
        & " AND aVen < " & PreparaStr(strFechaG)
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxpSal)
        Try
            decAbo = cmdSum.ExecuteScalar
        Catch ex As Exception
            decAbo = 0

        End Try

    End Sub

    ''' <summary>
    ''' Splits the open balances of the loaded documents into day ranges and writes them to the
    ''' current provider row; a document with 0 days and an open balance falls into the first range.
    ''' aM90 is the overdue total minus the first three ranges rather than dec120, so the four
    ''' columns add up to aVen; e.g. aVen 1,000 with 200, 300 and 100 gives aM90 400.
    ''' </summary>
    Private Sub Calcular_SaldosVenc306090()
        dec30 = 0
        dec60 = 0
        dec90 = 0
        dec120 = 0

        For intK = 0 To davDoc.Count - 1
            grdDoc.CurrentRowIndex = intK

            decSal = davDoc(grdDoc.CurrentRowIndex)("aSal")
            intDias = davDoc(grdDoc.CurrentRowIndex)("aDia")

            If decSal > 0 Then
                Select Case intDias
                    Case Is < 31
                        dec30 = dec30 + decSal
                    Case Is < 61
                        dec60 = dec60 + decSal
                    Case Is < 91
                        dec90 = dec90 + decSal
                    Case Else
                        dec120 = dec120 + decSal
                End Select
            End If
        Next
        davPrv(grdPrv.CurrentRowIndex)("a30") = dec30
        davPrv(grdPrv.CurrentRowIndex)("a60") = dec60
        davPrv(grdPrv.CurrentRowIndex)("a90") = dec90
        davPrv(grdPrv.CurrentRowIndex)("aM90") = decVen - dec30 - dec60 - dec90
    End Sub

    ''' <summary>
    ''' Counts all rows of vwDoc and vwCdx, whatever the date range, for lblDoc and lblMov; a failed
    ''' count shows 0. It opens and closes cnnBDCxpSal itself.
    ''' </summary>
    Private Sub Calcular_TotDocs()
        cnnBDCxpSal.ConnectionString = modstrcnnBDCxp
        cnnBDCxpSal.Open()

        strSum = "SELECT COUNT(aDoc) FROM vwDoc"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxpSal)
        Try
            decCar = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCar = 0

        End Try

        lblDoc.Text = decCar.ToString

        strSum = "SELECT COUNT(aCve) FROM vwCdx"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxpSal)
        Try
            decCar = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCar = 0

        End Try

        lblMov.Text = decCar.ToString


        cnnBDCxpSal.Close()
        cnnBDCxpSal.Dispose()
    End Sub

    ''' <summary>
    ''' Resets filters and dates, then recalculates at once only when character 16 of modVecCxp is
    ''' not "1"; otherwise the user has to press Calcular.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        bLoad = True
        Inicializar_filtros()
        CalcularToolStripButton1.Enabled = True
        ImprimirToolStripButton.Enabled = False
        bLoad = False


        If Mid(modVecCxp, 16, 1) <> "1" Then
            ' A fresh, unfiltered tabPrv, because Calcular_Saldo walks the table by davPrv.Count.
            Call Exhibe_grid()
            Call Calcular_Saldo()
            Call Procesa_grid()
            CalcularToolStripButton1.Enabled = False
            ImprimirToolStripButton.Enabled = True
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same hand-back as a double click on the grid.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try

            Call Asigna_campos()
            Me.Close()
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the modFiltros caption from the date range and the filters in use, passes the
    ''' filtered davPrv to frmCxp_ImpReportes through modDataView with modRep set to 24, and records
    ''' the print through Registra_seguridad.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        Try
            Dim frmImp As frmCxp_ImpReportes


            modFiltros = ""

            modFiltros = modFiltros & "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString

            If cmbSigno.SelectedIndex <> 0 Then
                If IsNumeric(txtImp.Text) Then
                    modFiltros = modFiltros & ",  Saldo " & cmbSigno.Text & " " & Format(CDec(txtImp.Text), "#,##0.00")
                End If
            End If

            If txtGpo.Text <> "" Then modFiltros = modFiltros & ",  G:" & txtGpo.Text & " " & strGpoDes.Trim
            If txtSel.Text <> "" Then modFiltros = modFiltros & ",  S:" & txtSel.Text & " " & strSelDes.Trim
            If txtPrv.Text <> "" Then
                ' Leer_Prv is called again here to obtain strNomPrv for the key currently in the
                ' box.
                Call Leer_Prv()
                If bolExistePrv Then modFiltros = modFiltros & ",  " & txtPrv.Text & " " & strNomPrv.Trim
            End If

            modRep = 24


            ' When the calculation is not automatic and has not run yet, balances are computed now
            ' so the report is not built from the zero placeholders.
            If Not bolFec Then
                If Mid(modVecCxp, 16, 1) = "1" Then
                    Call Exhibe_grid()
                    Call Calcular_Saldo()
                    Call Procesa_grid()
                    bolFec = True
                End If
            End If
            modDataView = davPrv

            frmImp = New frmCxp_ImpReportes

            frmImp.ShowDialog()
            frmImp.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Saldos."
            Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reloads tabPrv, recomputes with the current dates and reapplies the filters; the buttons
    ''' then flip so printing stays allowed until the dates change again.
    ''' </summary>
    Private Sub CalcularToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor

        Call Exhibe_grid()
        Call Calcular_Saldo()
        Call Procesa_grid()
        CalcularToolStripButton1.Enabled = False
        ImprimirToolStripButton.Enabled = True


        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only reapplies the filters and totals to rows already computed; no database work is done.
    ''' </summary>
    Private Sub FiltrarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FiltrarToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor


        Call Procesa_grid()

        Cursor.Current = Cursors.Default
    End Sub

End Class

End Namespace
