' Lists accounts-payable movements from the vwCdx view, filters them in memory, shows their
' totals, and hands the chosen row back through module-level mod* variables. Exhibe_grid2 (at
' load) and Exhibe_grid (after a supplier change, Nuevo or Filtrar) query the database into one
' table, tabDoc. Procesa_grid then rebuilds a single RowFilter on davDoc from every filter control
' and recomputes the totals. Most change handlers call Procesa_grid, but they stay idle while
' bLoad is True, so Inicializar_filtros can fill the controls at load without refiltering rows
' that are not there yet. Printing sorts the same view, or a vwImp view filtered the same way, and
' opens frmCxp_ImpReportes.
Imports System.Data.SqlClient

Namespace TelveNix
Public Class frmCxp_ConsultarCdx
    Inherits System.Windows.Forms.Form

    Private claExhibeLogo As New claseExhibeLogo                      'Pone el logotipo en la pantalla.
    ''' <summary>
    ''' Each connection belongs to the methods that use it, and they set ConnectionString before
    ''' every Open. cnnBDCxp serves the grid loads, cnnBDCxpMov stays open for the whole
    ''' Asignar_Status loop, and cnnBDOpePrv reads OpePrv through modstrcnnBDOpe.
    ''' </summary>
    Private cnnBDCxp As New SqlConnection
    Private cnnBDCxpSta As New SqlConnection
    Private cnnBDCxpMov As New SqlConnection
    Private cnnBDCxpFec As New SqlConnection
    Private cnnBDCxpDoc As New SqlConnection
    Private cnnBDOpePrv As New SqlConnection
    Private claImpTxt As New claseImporteAtexto
    Private dapDoc As New SqlDataAdapter
    ''' <summary>
    ''' Holds table "tabDoc", the rows last loaded from vwCdx; datDoc points to the same table and
    ''' Asignar_Status writes aSta marks into it.
    ''' </summary>
    Private dasDoc As New DataSet
    Private cmdDoc As New SqlClient.SqlCommand
    Private strDoc As String
    ''' <summary>
    ''' The grid's view over tabDoc. Its RowFilter carries every screen filter and its Sort carries
    ''' the print order, so totals, row picks and reports all see the same subset.
    ''' </summary>
    Private davDoc As New DataView
    Private datDoc As New DataTable
    Private darDoc As SqlClient.SqlDataReader
    Private dapDoc1 As New SqlDataAdapter
    ''' <summary>
    ''' Holds "tabDoc1" with vwImp rows, loaded only for report 56 and filtered with the same text
    ''' as davDoc.
    ''' </summary>
    Private dasDoc1 As New DataSet
    Private cmdDoc1 As New SqlClient.SqlCommand
    Private strDoc1 As String
    Private davDoc1 As New DataView
    Private datDoc1 As New DataTable
    Private darDoc1 As SqlClient.SqlDataReader
    Private dapPrv As New SqlDataAdapter
    Private cmdPrv As New SqlClient.SqlCommand
    Private darPrv As SqlClient.SqlDataReader
    Private dasPrv As New DataSet
    Private strPrv As String
    Private dapCxpSta As New SqlDataAdapter
    Private cmdCxpSta As New SqlClient.SqlCommand
    Private darCxpSta As SqlClient.SqlDataReader
    Private dasCxpSta As New DataSet
    Private strCxpSta As String
    Private dapMov As New SqlDataAdapter
    Private cmdMov As New SqlClient.SqlCommand
    Private darMov As SqlClient.SqlDataReader
    Private dasMov As New DataSet
    Private davMov As New DataView
    Private datMov As New DataTable
    Private strMov As String
    Private dapFec As New SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlClient.SqlCommand
    Private strFec As String
    Private davFec As New DataView
    Private datFec As New DataTable
    Private davCdx As New DataView
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String
    Private claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' Filter text built by Ejecuta_Proceso, without the aSta condition; it is also copied to
    ''' modStrFiltro.
    ''' </summary>
    Private strFiltro As String
    Private strFilNombre As String
    Private strFilPrv As String
    Private strFilSal As String
    Private strClave As String
    Private strNomPrv As String
    Private strFilFecha As String
    Private strMsg As String
    Private strFilDoc As String
    Private strFilCA As String
    Private decCar As Decimal
    Private decAbo As Decimal
    Private decSal As Decimal
    Private decLim As Decimal
    Private decDis As Decimal
    Private decTotDeb As Decimal
    Private decTotHab As Decimal
    Private decTotSal As Decimal
    Private intDias As Integer
    ''' <summary>
    ''' Loop counter shared by Asignar_Status and Exhibe_Totales, so neither loop may call the other
    ''' while it runs.
    ''' </summary>
    Private intI As Integer
    Private intMax As Integer
    Private bolExistePrv As Boolean
    Private bolExisteDoc As Boolean
    Private bolMovs As Boolean
    Private strFecha1 As String
    Private strFecha2 As String
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private datFecha1 As Date
    Private datFecha2 As Date
    Private datFecha3 As Date
    Private datFecVen As Date
    Private datToday As Date
    ''' <summary>
    ''' Stays True until the controls get their defaults in Load. The date, name, sign, amount-type
    ''' and supplier handlers test it and return early, so nothing is filtered before tabDoc exists.
    ''' </summary>
    Private bLoad As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Initialises in a fixed order: filters first (bLoad still True), then the first query over
    ''' the whole date range, then control states. Most filter controls start disabled and are only
    ''' enabled by Filtrar.
    ''' </summary>
    Private Sub frmCxp_ConsultarCdx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared so that a document picked on an earlier visit is not written into txtDoc by
        ' mnuConDoc.
        modClaveDoc = ""
        Inicializar_filtros()                                           'Filtros en default.
        bLoad = False
        ' Runs after bLoad is cleared and loads every movement between the dates that
        ' Limite_Fechas put in the pickers.
        Exhibe_grid2()                                                  'Exhibe el grid en pantalla.
        modClavePrv = 0
        If modClavePrv <> 0 Then
            txtPrv.Text = modClavePrv
        Else
            Exhibe_Totales()
        End If
        Tool_tips()                                                     'ToolTips del grid.
        modStrSort = ""
        ' Until Filtrar runs, only Nuevo and Filtrar are usable. Inserting, printing and the
        ' per-row filters wait for a filtered load.
        NuevoToolStripButton.Enabled = True
        InsertarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
        FiltrarToolStripButton1.Enabled = True
        txtDoc.Enabled = False
        cmbRep.Enabled = False
        chkRep.Enabled = False
        chkRec.Enabled = False
        chkDes.Enabled = False
        chk2.Enabled = True
        txtPrv.Enabled = True
        fraFec.Enabled = False
        txtNombre.Enabled = False
        ' Whether the Filtrar button shows depends on character 30 of modVecCxp being "1".
        If Mid(modVecCxp, 30, 1) <> "1" Then
            FiltrarToolStripButton1.Visible = False
        Else
            FiltrarToolStripButton1.Visible = True
        End If
        'Controles para redimensionar la pantalla.
        Dim resize As New claseResizeForm
        Dim gra As claseLogoSierra
        resize.ResizeForm(Me, mWidht, mHeight)                          'Redimensiona el form.
        mGrd = Me.grdDoc
        resize.ResizeGrid()
        CenterToScreen()

        ' A second logo object replaces the image set at the top of Load. If it fails, the try
        ' blocks keep the first image and the default icon.
        gra = New claseLogoSierra
        gra.clase_ExhibeLogo()
        Try
            PicLogo.Image = gra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = gra.clase_icon
        Catch ex As Exception
        End Try

        txtNombre.Focus()

    End Sub

    Private Sub txtImp_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtImp.LostFocus

        ' Both a comparison sign and an amount are needed before refiltering; index 0 of cmbSigno
        ' is the empty sign. Text that is not a number, such as a lone "-" or ".", which KeyPress
        ' lets through, counts as no amount.
        If Not IsNumeric(txtImp.Text) Then Exit Sub
        If cmbSigno.SelectedIndex = 0 Then Exit Sub
        ' Reformats the amount, for example "1500" becomes "1,500.00"; CDec reads the group
        ' separator back when the filter is built.
        txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")
        Procesa_grid()

    End Sub

    Private Sub txtImp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp.KeyDown

        ' Enter and Down apply the amount at once, with the same checks as leaving the box.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Not IsNumeric(txtImp.Text) Then Exit Sub
            If cmbSigno.SelectedIndex = 0 Then Exit Sub
            txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")
            Procesa_grid()
        End If

    End Sub

    Private Sub txtImp_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp.KeyPress

        ' Enter, Tab and Esc characters are consumed here. In WinForms KeyDown comes before
        ' KeyPress, so the Enter action in KeyDown has already run.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        ' Accepts digits, control keys, "." and "-". Paste can still bring other text, which
        ' IsNumeric later treats as no amount.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) _
            Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
            Exit Sub
        End If

    End Sub

    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged

        ' The lookup runs only when the code is typed to full MaxLength. KeyDown pads shorter
        ' codes with zeros, which raises this event again.
        If Len(txtPrv.Text) <> txtPrv.MaxLength Then Exit Sub
        If bLoad Then Exit Sub
        Leer_Prv()
        If bolExistePrv Then
            ErrorProv.SetError(txtPrv, "")
            ' Replaces the loaded rows with every vwCdx movement of this supplier. The date range
            ' is not part of this query; it is applied later as a filter.
            strDoc = "SELECT * FROM vwCdx WHERE aPrv = " + PreparaStr(txtPrv.Text)
            Exhibe_grid()
            Procesa_grid()
            txtNombre.Focus()
        Else
            ' An unknown code leaves the grid as it was and keeps focus on the box.
            Beep()
            ErrorProv.SetError(txtPrv, "El proveedor no existe")
            txtPrv.Focus()
            Exit Sub
        End If

    End Sub

    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPrv.Text) <> 0 Then
                ' Pads to five digits, for example "42" becomes "00042". Changing Text starts the
                ' lookup in txtPrv_TextChanged.
                txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") + txtPrv.Text
                Exit Sub
            Else
                txtPrv.Focus()
            End If
        End If

    End Sub

    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        ' Only digits and control keys reach the box, so the padded code stays numeric.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
            Exit Sub
        End If

    End Sub

    Private Sub txtDoc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDoc.TextChanged

        ' Waits until the text has exactly modintDigDoc digits. Leer_Doc then checks that the
        ' document exists anywhere in vwCdx.
        If Len(txtDoc.Text) <> modintDigDoc Then Exit Sub
        strDoc = "SELECT * FROM vwCdx WHERE aDoc = " + PreparaStr(txtDoc.Text)
        Leer_Doc()
        If bolExisteDoc Then
            ' Switches the report type to by-supplier, which shows gbOrd. The document itself is
            ' applied by the aDoc filter in Ejecuta_Proceso over the rows already loaded.
            cmbRep.SelectedIndex = 1
            Procesa_grid()
            ErrorProv.SetError(txtDoc, "")
            txtDoc.Focus()
            Exit Sub
        Else
            Beep()
            ErrorProv.SetError(txtDoc, "El documento no existe")
            txtDoc.Focus()
            Exit Sub
        End If

    End Sub

    Private Sub txtDoc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDoc.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' With a number typed, Enter does nothing here because TextChanged already ran the
            ' lookup; with an empty box, focus moves on to the amount.
            If Len(txtDoc.Text) <> 0 Then
                Exit Sub
            Else
                txtImp.Focus()
                Exit Sub
            End If
        End If

    End Sub

    Private Sub txtDoc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDoc.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
            Exit Sub
        End If

    End Sub

    Private Sub txtDoc_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDoc.KeyUp

        ' Up or Esc goes back to the name filter.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            txtNombre.Focus()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Opens the supplier lookup modally and reads its result from modClavePrv. Putting a code into
    ''' txtPrv starts the normal supplier lookup and reload.
    ''' </summary>
    Private Sub mniConPrv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mniConPrv.Click

        Dim canal As New frmCxp_ConsultaProveedores
        canal.ShowDialog()
        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = modClavePrv
        End If

    End Sub

    Private Sub mnuConDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConDoc.Click

        ' Docs pre-filters on modClavePrv, which every row move overwrites (Asigna_campos), so it
        ' gets this screen's supplier, as frmCxp_Movimientos gives it.
        modClavePrv = txtPrv.Text
        Dim consPed As New frmCxp_ConsultarDocs
        consPed.ShowDialog()
        ' A picked document is written to txtDoc, which runs the existence check and refilter in
        ' txtDoc_TextChanged.
        If Len(modClaveDoc) <> 0 Then
            txtDoc.Text = modClaveDoc
        Else
            txtDoc.Focus()
        End If

    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged

        ' The date pickers only refilter rows already in tabDoc. Dates outside the range loaded by
        ' the last query bring back no new rows until Nuevo or Filtrar query again.
        If bLoad Then Exit Sub
        Procesa_grid()

    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged

        If bLoad Then Exit Sub
        Procesa_grid()

    End Sub

    ''' <summary>
    ''' Refilters on each keystroke through a LIKE filter on aNom.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        If bLoad Then Exit Sub
        Procesa_grid()

    End Sub

    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSigno.SelectedIndexChanged

        If bLoad Then Exit Sub
        ' Refilters only when both a sign (index 0 is empty) and some amount text are present.
        If cmbSigno.SelectedIndex = 0 Then Exit Sub
        If Len(txtImp.Text) = 0 Then Exit Sub
        Procesa_grid()

    End Sub

    Private Sub cmbRep_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRep.SelectedIndexChanged

        ' Only type 3 (total documents) lets the grid sort by column header. Types 1 and 2 show
        ' gbOrd, whose radNum choice sets the print sort by number or by name.
        Select Case cmbRep.SelectedIndex
            Case 0
                grdDoc.AllowSorting = False
                grdDoc.TableStyles.Item(0).AllowSorting = False
                gbOrd.Visible = False
            Case 1
                grdDoc.AllowSorting = False
                grdDoc.TableStyles.Item(0).AllowSorting = False
                gbOrd.Visible = True
            Case 2
                grdDoc.AllowSorting = False
                grdDoc.TableStyles.Item(0).AllowSorting = False
                gbOrd.Visible = True
            Case 3
                grdDoc.AllowSorting = True
                grdDoc.TableStyles.Item(0).AllowSorting = True
                gbOrd.Visible = False
        End Select

    End Sub

    ''' <summary>
    ''' Also handles CurrentCellChanged, so every move of the current row, including the steps taken
    ''' by Exhibe_Totales and Procesa_grid, overwrites the mod* values through Asigna_campos.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click, grdDoc.CurrentCellChanged
        ' An unbound or empty grid reports -1, and then there is no row to read.
        If grdDoc.CurrentRowIndex = -1 Then Exit Sub
        Asigna_campos()
        grdDoc.Select(grdDoc.CurrentRowIndex)

    End Sub

    ''' <summary>
    ''' Double-click picks the row and closes the form; the chosen values stay in the mod*
    ''' variables.
    ''' </summary>
    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick

        If grdDoc.CurrentRowIndex = -1 Then Exit Sub
        Asigna_campos()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Marks every loaded movement whose key aCve has more than two rows in vwCdx. For example, one
    ''' charge and two credits make three rows, so aSta = 1. This makes one query per row on a
    ''' single connection opened for the whole loop. It walks the table, not davDoc: when it runs,
    ''' the view is already filtered on aSta = 1 (chk2 is checked).
    ''' </summary>
    Private Sub Asignar_Status()

        ' The bar's maximum comes from the filtered view count, while the loop below walks every
        ' row in the table.
        intMax = davDoc.Count
        Parametros_ProgressBar()
        cnnBDCxpMov.ConnectionString = modstrcnnBDCxp
        ' Leer_Movs does not open anything. It relies on this connection staying open until the
        ' loop ends.
        cnnBDCxpMov.Open()
        For intI = 0 To datDoc.Rows.Count - 1
            PBar1.PerformStep()
            Try
                ' Same table as datDoc. Any error on a row is swallowed, and that row keeps the
                ' aSta it was loaded with.
                dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                strClave = dr1.Item("aCve")
                Leer_Movs()
                If bolMovs = True Then
                    ' More than two vwCdx rows share this aCve. One charge with one credit makes
                    ' two rows and is not marked.
                    If davMov.Count > 2 Then
                        dr1.Item("aSta") = 1
                    End If
                End If
            Catch ex As Exception
            End Try
        Next intI
        cnnBDCxpMov.Close()
        cnnBDCxpMov.Dispose()
        PBar1.Visible = False

    End Sub

    ''' <summary>
    ''' Fills davMov with every vwCdx row whose aCve equals strClave, using the connection
    ''' Asignar_Status opened. bolMovs stays False if the fill fails, and the error is shown.
    ''' </summary>
    Private Sub Leer_Movs()

        Try
            bolMovs = False
            strMov = "SELECT * FROM vwCdx WHERE aCve = " + PreparaStr(strClave)
            dapMov.SelectCommand = New SqlClient.SqlCommand(strMov, cnnBDCxpMov)
            dasMov = New DataSet
            dapMov.Fill(dasMov, "tabMov")
            datMov = dasDoc.Tables("tabMov")
            If dasMov IsNot Nothing Then
                davMov = New DataView
                davMov = dasMov.Tables("tabMov").DefaultView
                bolMovs = True
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString())
        Finally
            dasMov.Dispose()
            dapMov.Dispose()
        End Try

    End Sub

    Private Sub Calcular_DebHab()

        Try
            ' Totals debit and credit per key, document and number in CxpCdx. The HAVING clause
            ' keeps only the groups of strClave, and the result lands in datCdx.
            strCdx = "SELECT CxpCdx_Cve AS aCve, CxpCdx_Doc AS aDoc, CxpCdx_Num AS aNum, " _
                    + "SUM(CxpCdx_Deb) AS aDeb, SUM(CxpCdx_Hab) AS aHab FROM CxpCdx " _
                    + "GROUP BY CxpCdx_Cve, CxpCdx_Doc, CxpCdx_Num " _
                    + "HAVING CxpCdx_Cve = " + PreparaStr(strClave)
            ' This uses cnnBDCxp without opening it; the adapter's Fill works with the connection
            ' as it finds it.
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxp)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString())
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try

    End Sub

    Private Sub Procesa_grid()

        ' Under Mono a read-only DataGrid whose bound list turns from empty to filled can no longer
        ' move its current row: the grid lets go of the view while the filter changes.
        grdDoc.DataSource = Nothing
        Ejecuta_Proceso()
        If davDoc.Count > 0 Then grdDoc.DataSource = davDoc
        ' Totals are recomputed after every filter change and count only the rows the filter
        ' leaves.
        Exhibe_Totales()
        If davDoc.Count = 0 Then Exit Sub
        ' Makes the first filtered row current, which also copies it into the mod* variables.
        grdDoc.CurrentRowIndex = 0

    End Sub

    ''' <summary>
    ''' Builds davDoc.RowFilter by joining the active conditions with AND in a fixed order: name,
    ''' supplier, balance, dates, document, charges or credits, and status.
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        ' In a DataView filter "*" is the LIKE wildcard, so the name matches anywhere in aNom.
        strFilNombre = "(aNom LIKE '*" + Escapa_like(txtNombre.Text).Replace("'", "''") + "*')"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' The date bounds use the short date text of the current culture, unlike the yyyyMMdd
        ' strings sent to SQL.
        strFilFecha = "(aFec >= " + PreparaStr(dtpFechaIni.Value.ToShortDateString()) + _
                          " AND aFec <= " + PreparaStr(dtpFechaFin.Value.ToShortDateString()) + ")"
        ' The supplier filter only applies when the code is non-zero, so an empty box or "00000"
        ' shows all suppliers.
        strFilPrv = "(aPrv = " + PreparaStr(txtPrv.Text.Trim()) + ")"
        strFilDoc = "(aDoc = " + PreparaStr(txtDoc.Text.Trim()) + ")"
        ' Amount type 0 shows every row, 1 shows rows with a debit and 2 shows rows with a credit.
        Select Case cmbRepImp.SelectedIndex
            Case 0 : strFilCA = ""
            Case 1 : strFilCA = "(aDeb > '0')"
            Case 2 : strFilCA = "(aHab > '0')"
        End Select
        strFilDoc = "(aDoc = " + PreparaStr(txtDoc.Text.Trim()) + ")"
        ' Balance filter, only with a sign (index 0 is the empty one) and a numeric amount. The
        ' balance is written as aHab - aDeb, which is vwCdx's aSal, because the same filter also
        ' goes to the vwImp rows, which have aDeb and aHab but no aSal.
        strFilSal = ""
        ' For example, sign ">" with amount "1,500.00" gives "(aHab - aDeb > '1500')".
        If cmbSigno.SelectedIndex <> 0 And IsNumeric(txtImp.Text) Then _
            strFilSal = "(aHab - aDeb " + cmbSigno.Text + " " + PreparaStr(CStr(CDec(txtImp.Text))) + ")"
        strFiltro = ""
        If txtNombre.Text <> "" Then strFiltro = strFilNombre           'Filtro por nombre.
        If Val(txtPrv.Text.Trim()) <> 0 Then                            'Filtro por proveedor.
            If strFiltro = "" Then strFiltro = strFilPrv _
                Else strFiltro = strFiltro + " AND " + strFilPrv
        End If
        If strFilSal <> "" Then                                         'Filtro por saldo.
            If strFiltro = "" Then strFiltro = strFilSal _
                Else strFiltro = strFiltro + " AND " + strFilSal
        End If
        ' The date condition is always added, so from here on strFiltro is never empty and the
        ' plain " AND " before strFilCA is correct.
        If strFiltro = "" Then strFiltro = strFilFecha _
            Else strFiltro = strFiltro + " AND " + strFilFecha          'Rango de fechas.
        If txtDoc.Text <> "" Then                                     'Filtro por documento.
            If strFiltro = "" Then strFiltro = strFilDoc _
                Else strFiltro = strFiltro + " AND " + strFilDoc
        End If
        If strFilCA <> "" Then                                     'Filtro por cargos o abonos.
            strFiltro = strFiltro + " AND " + strFilCA
        End If
        ' With chk2 checked only rows marked by Asignar_Status (aSta = 1) stay, but that condition
        ' is left out of modStrFiltro.
        If chk2.Checked = True Then
            davDoc.RowFilter = strFiltro + " AND (aSta = " + PreparaStr(CStr(1)) + ")"
        Else
            davDoc.RowFilter = strFiltro
        End If
        ' Saved so that report 56 can apply the same conditions to the vwImp rows in davDoc1.
        modStrFiltro = strFiltro
        If IsNumeric(txtImp.Text) Then txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")

    End Sub

    ''' <summary>
    ''' Locks the grid and leaves only Nuevo available.
    ''' </summary>
    Private Sub Inactivar_campos()

        grdDoc.Enabled = False
        NuevoToolStripButton.Enabled = True
        InsertarToolStripButton.Enabled = False

    End Sub

    Private Sub Asigna_campos()

        ' Copies the current row of the filtered view into the mod* variables. They outlive the
        ' form, which is how Insertar and double-click return the choice, and modClaveAbo drives
        ' receipt printing.
        modClaveDoc = davDoc.Item(grdDoc.CurrentRowIndex).Item("aDoc").ToString.Trim()
        modClaveNum = davDoc.Item(grdDoc.CurrentRowIndex).Item("aNum").ToString.Trim()
        modClavePrv = davDoc.Item(grdDoc.CurrentRowIndex).Item("aPrv").ToString.Trim()
        modClaveNom = davDoc.Item(grdDoc.CurrentRowIndex).Item("aNom").ToString.Trim()
        ' aHab is copied as it is, not turned into text. The receipt print only proceeds when this
        ' credit is non-zero.
        modClaveAbo = davDoc.Item(grdDoc.CurrentRowIndex).Item("aHab")

    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(grdDoc, "Doble click en registro para insertar" + Chr(13) + "Click en columna para ordenar")

    End Sub

    Private Sub Leer_Prv()

        Try
            bolExistePrv = False
            intDias = 0
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            ' Checks the supplier code against OpePrv. If a row is found it sets bolExistePrv and
            ' takes the name from the third column.
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " + PreparaStr(txtPrv.Text.ToString())
            cmdPrv = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            dapPrv.SelectCommand = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader
            If darPrv.HasRows Then
                If darPrv.Read Then
                    Try
                        ' A name column that is null or not a string leaves the name empty; the
                        ' supplier still counts as found.
                        strNomPrv = darPrv.GetString(2).Trim()
                    Catch ex As Exception
                        strNomPrv = ""
                    End Try
                    bolExistePrv = True
                End If
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString())
        Finally
            cmdPrv.Dispose()
            dapPrv.Dispose()
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Only checks existence: bolExisteDoc becomes True if the query in strDoc returns at least one
    ''' row. No rows are kept.
    ''' </summary>
    Private Sub Leer_Doc()

        Try
            bolExisteDoc = False
            cnnBDCxpDoc.ConnectionString = modstrcnnBDCxp
            cnnBDCxpDoc.Open()
            ' The SQL comes from the shared strDoc field, which the caller sets just before
            ' calling.
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDCxpDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxpDoc)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString())
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDCxpDoc.Close()
            cnnBDCxpDoc.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' First load, with no supplier filter. It takes vwCdx rows between the picker dates, sends
    ''' those dates to SQL as yyyyMMdd text, and orders the rows by aFec.
    ''' </summary>
    Private Sub Exhibe_grid2()

        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
            strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
            strFilFecha = "(aFec >= " + PreparaStr(strFecha1) + _
                          " AND aFec <= " + PreparaStr(strFecha2) + ")"
            ' Sorted by date on the server; the DataView keeps that order until a Sort is set.
            strDoc = "SELECT * FROM vwCdx WHERE " + strFilFecha + " ORDER BY aFec"
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxp)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If dasDoc IsNot Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                grdDoc.DataSource = davDoc
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
        Exhibe_Totales()

    End Sub

    ''' <summary>
    ''' Runs whatever query the caller left in strDoc and replaces tabDoc and davDoc with new
    ''' objects.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxp)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If dasDoc IsNot Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                grdDoc.DataSource = davDoc
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
        Exhibe_Totales()
        ' Applies the current screen filters to the newly loaded rows, so a reload keeps name,
        ' dates, amount and other choices.
        Procesa_grid()

    End Sub

    ''' <summary>
    ''' Loads every vwImp row into davDoc1 for report 56. It is not bound to the grid; the print
    ''' path filters it with modStrFiltro.
    ''' </summary>
    Private Sub Exhibe_gridImp()

        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            strDoc1 = "SELECT * FROM vwImp  ORDER BY aFec"
            dapDoc1.SelectCommand = New SqlClient.SqlCommand(strDoc1, cnnBDCxp)
            dasDoc1 = New DataSet
            dapDoc1.Fill(dasDoc1, "tabDoc1")
            datDoc1 = dasDoc1.Tables("tabDoc1")
            If dasDoc1 IsNot Nothing Then
                davDoc1 = New DataView
                davDoc1 = dasDoc1.Tables("tabDoc1").DefaultView
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc1.Dispose()
            dasDoc1.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sums aDeb and aHab by stepping the grid's current row across the view. Saldo is abonos minus
    ''' cargos; for example, cargos 1,500.00 and abonos 600.00 give -900.00. With no rows they show 0.
    ''' </summary>
    Private Sub Exhibe_Totales()

        decTotDeb = 0.0
        decTotHab = 0.0
        decTotSal = 0.0
        ' The loop reads the row at the grid's current index and then moves it one step ahead, so
        ' pass intI reads row intI. This works only while the grid is bound to davDoc.
        If davDoc.Count > 0 Then grdDoc.CurrentRowIndex = 0
        For intI = 0 To davDoc.Count - 1
            decTotDeb = decTotDeb + davDoc.Item(grdDoc.CurrentRowIndex).Item("aDeb")
            decTotHab = decTotHab + davDoc.Item(grdDoc.CurrentRowIndex).Item("aHab")
            grdDoc.UnSelect(grdDoc.CurrentRowIndex)
            grdDoc.CurrentRowIndex = intI + 1
        Next intI
            ' For example, with cargos 800.00 and abonos 300.00 the saldo shown is -500.00.
            decTotSal = decTotHab - decTotDeb
            lblDocs.Text = Format(davDoc.Count, "##0")
            lblCar.Text = Format(decTotDeb, "#,##0.00")
            lblAbo.Text = Format(decTotHab, "#,##0.00")
            lblSal.Text = Format(decTotSal, "#,##0.00")
        ' Returns the current row to the first one, which also refreshes the mod* values from it.
        If davDoc.Count > 0 Then grdDoc.CurrentRowIndex = 0

    End Sub

    ''' <summary>
    ''' Puts every filter back to its default: empty texts, report type 3, sign and amount from
    ''' modintSigno and moddecImp, all amount types, and the full date range from Limite_Fechas.
    ''' When bLoad is False, the change handlers may refilter along the way.
    ''' </summary>
    Private Sub Inicializar_filtros()

        txtNombre.Text = ""                                             'Nombre.
        txtPrv.Text = ""                                                'Proveedor.
        txtDoc.Text = ""                                                'Documento.
        cmbRep.SelectedIndex = 3                                        'Clasificacion del reporte.
        cmbSigno.SelectedIndex = modintSigno                            'Signos logicos.
        txtImp.Text = moddecImp                                         'Importe.
        cmbRepImp.SelectedIndex = 0
        Limite_Fechas()

    End Sub

    ''' <summary>
    ''' Turns a value into a quoted literal for SQL text and DataView filters. Blank input gives
    ''' NULL without quotes, and "O'Neil " becomes "'O''Neil'".
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            'Si viene vacío.
            Return "NULL"
        End If
        'Si trae un apóstrofo.
        strValor = Replace(strValor, "'", "''")
        'Regresa el valor más las comillas, y quitando espacios en blanco a izquierda y derecha.
        Return "'" + strValor.Trim + "'"
    End Function

    ''' <summary>
    ''' Fits the pickers to the first and last movement dates in CxpCdx. If either query fails,
    ''' including an empty table, that date falls back to today.
    ''' </summary>
    Private Sub Limite_Fechas()

        Try
            cnnBDCxpFec.ConnectionString = modstrcnnBDCxp
            cnnBDCxpFec.Open()
            strFec = "SELECT MIN(CxpCdx_Fec) FROM CxpCdx"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDCxpFec)
            Try
                ' Assigning the scalar to a Date fails when MIN returns NULL, which sends control
                ' to the fallback below.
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
            ' The start date cannot go before the first movement or after today. The end date
            ' cannot go before the start.
            dtpFechaIni.MinDate = dtpFechaIni.Value
            dtpFechaIni.MaxDate = Today.Date
            dtpFechaFin.MinDate = dtpFechaIni.Value
            dtpFechaFin.MaxDate = Today.Date
            ' When character 23 of modVecCxp is "1", the end picker may go up to Dec 31 of modAno
            ' and is set back to the last movement date.
            If Mid(modVecCxp, 23, 1) = "1" Then
                dtpFechaFin.MaxDate = (New Date(modAno, 12, 31))
                dtpFechaFin.Value = datFecha2
            Else
                dtpFechaFin.MaxDate = Today.Date
            End If
        Catch ex As Exception
        Finally
            cnnBDCxpFec.Close()
            cnnBDCxpFec.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sets the bar to run from 0 to intMax in steps of 1, one PerformStep per row.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1

    End Sub

    Private Sub cmbRepImp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRepImp.SelectedIndexChanged

        If bLoad Then Exit Sub
        Procesa_grid()

    End Sub

    ''' <summary>
    ''' Reloads from the database with reset filters and shows a wait cursor while it runs.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Carga_Cdx()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Resets the filters and reloads the full date range through Exhibe_grid, which then reapplies
    ''' the reset filters.
    ''' </summary>
    Private Sub Carga_Cdx()

        Inicializar_filtros()
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " + PreparaStr(strFecha1) + _
                      " AND aFec <= " + PreparaStr(strFecha2) + ")"
        strDoc = "SELECT * FROM vwCdx WHERE " + strFilFecha + " ORDER BY aFec"
        Exhibe_grid()

    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click

        ' If picking the row fails, the error is shown and the form stays open.
        Try
            Asigna_campos()
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Prints either a payment receipt for the current row or a list of the filtered rows. Each
    ''' path logs the report through Registra_seguridad.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' cmbRep picks the caption: 0 by date, 1 by supplier, 2 by type, 3 total documents.
        modFiltros = ""
        Select Case cmbRep.SelectedIndex
            Case 0 : strMsg = "Subtotal por fecha"
            Case 1 : strMsg = "Subtotal por proveedor"
            Case 2 : strMsg = "Subtotal por tipo"
            Case 3 : strMsg = "Total documentos"
        End Select
        ' Receipt mode prints only the current row (modClaveAbo from Asigna_campos), logs it and
        ' ends here without printing the list.
        If chkRec.Checked Then
            If modClaveAbo <> 0 Then
                claImpTxt.Clase_DblImporte = CDbl(modClaveAbo)
                claImpTxt.Clase_StrImporte = ""
                claImpTxt.Clase_StrMoneda = "P"
                ' Turns the credit amount into words in Clase_StrImporte. The result is copied to
                ' modImptxt and modImptexto for the receipt report, number 25.
                claImpTxt.Clase_ConvierteImporteAtexto()
                modImptxt = claImpTxt.Clase_StrImporte
                modImptexto = modImptxt
                modRep = 25                                             'Recibo de pago.
                Dim impReportes As New frmCxp_ImpReportes
                impReportes.ShowDialog()
                impReportes.Dispose()
            Else
                MessageBox.Show("Sólo se imprimen recibos para abonos." + Chr(13) + _
                              "Seleccionó un cargo...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            strTipo = "R"
            strActividad = "Reporte: Movimientos " + strMsg
            Registra_seguridad()
            Exit Sub
        End If
        Try
            modFiltros = strMsg
            ' modFiltros gathers the caption, the dates, the balance filter and the supplier name
            ' into one description.
            modFiltros = modFiltros + " - " + "Del " + dtpFechaIni.Value.ToShortDateString + " al " + dtpFechaFin.Value.ToShortDateString
            If cmbSigno.SelectedIndex <> 0 Then
                If IsNumeric(txtImp.Text) Then modFiltros = modFiltros + ",  " + "Saldo" + " " + cmbSigno.Text + " " + Format(CDec(txtImp.Text), "#,##0.00")
            End If
            If txtPrv.Text <> "" Then
                Leer_Prv()
                If bolExistePrv Then modFiltros = modFiltros + ",  " + txtPrv.Text + " " + strNomPrv
            End If
            Select Case cmbRep.SelectedIndex
                Case 0
                    ' These sorts also reorder the grid, since davDoc is its data source. The
                    ' report number depends on the subtotal and without-description checkboxes.
                    davDoc.Sort = "aFec, aCve"
                    If chkRep.Checked = True Then
                        modRep = 17                                     'Documentos con subtotal por fecha.
                    ElseIf chkDes.Checked = True Then
                        modRep = 29                                     'Documentos sin subtotal por fecha y sin descripción.
                    Else
                        modRep = 14                                     'Documentos por fecha.
                    End If
                Case 1
                    If radNum.Checked Then
                        davDoc.Sort = "aPrv, aCve, aFec"
                    Else
                        davDoc.Sort = "aNom, aCve, aFec"
                    End If
                    If chkRep.Checked = True Then
                        modRep = 18                                 'Documentos con subtotal por proveedor.
                    Else
                        modRep = 15                                 'Documentos por proveedor.
                    End If
                Case 2
                    If radNum.Checked Then
                        davDoc.Sort = "aTip, aCve, aFec"
                    Else
                        davDoc.Sort = "aDti, aCve, aFec"
                    End If
                    If chkRep.Checked = True Then
                        If chkDes.Checked Then
                            modRep = 32                             'Documentos con subtotal por tipo. Sin descripción.
                        Else
                            modRep = 19                             'Documentos con subtotal por tipo.
                        End If
                    Else
                        If chkDes.Checked Then
                            modRep = 31                             'Documentos por tipo. Sin descripción.
                        Else
                            modRep = 16                             'Documentos por tipo.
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

            ' With chkRepImp, report 56 prints vwImp rows. Ejecuta_Proceso rebuilds the filter,
            ' and the same text without the aSta condition is applied to davDoc1.
            If chkRepImp.Checked Then
                Exhibe_gridImp()
                modRep = 56
                Ejecuta_Proceso()
                davDoc1.RowFilter = modStrFiltro
                modDataView = davDoc1
            Else
                ' modRep and modDataView are set before frmCxp_ImpReportes is shown.
                modDataView = davDoc
            End If
            Dim impReportes As New frmCxp_ImpReportes
            impReportes.ShowDialog()
            impReportes.Dispose()
            'Registra movimiento de seguridad.
            strTipo = "R"
            strActividad = "Reporte: Movimientos " + strMsg
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Requeries vwCdx for the chosen dates, and the supplier if one is typed. It then marks status
    ''' when chk2 is checked, applies the screen filters and unlocks the browsing controls.
    ''' </summary>
    Private Sub FiltrarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FiltrarToolStripButton1.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The pickers are narrowed to the chosen range, so later date changes can only narrow the
        ' rows already loaded. End-date limits follow the same modVecCxp rule as Limite_Fechas.
        dtpFechaIni.MinDate = dtpFechaIni.Value.Date
        dtpFechaIni.MaxDate = dtpFechaFin.Value.Date
        dtpFechaFin.MinDate = dtpFechaIni.Value.Date
        If Mid(modVecCxp, 23, 1) = "1" Then
            dtpFechaFin.MaxDate = (New Date(modAno, 12, 31))
            dtpFechaFin.Value = datFecha2
        Else
            dtpFechaFin.MaxDate = Today.Date
        End If
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " + PreparaStr(strFecha1) + _
                      " AND aFec <= " + PreparaStr(strFecha2) + ")"
        ' With no supplier the query covers all suppliers. Otherwise PreparaStr quotes the code
        ' into the WHERE clause.
        If txtPrv.Text = "" Then
            strDoc = "SELECT * FROM vwCdx WHERE " + strFilFecha + " ORDER BY aFec"
        Else
            strDoc = "SELECT * FROM vwCdx WHERE aPrv = " + PreparaStr(txtPrv.Text) + " AND " + strFilFecha + " ORDER BY aFec"
        End If
        Exhibe_grid()
        ' Status marks are computed after Exhibe_grid loads the rows they are written into. The
        ' filter and the totals (Procesa_grid, which binds the grid first) are then applied again
        ' so the aSta condition takes effect.
        If chk2.Checked = True Then
            Asignar_Status()
        End If
        Procesa_grid()
        NuevoToolStripButton.Enabled = True
        ' Inserting is not offered when modStaRep is 1.
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        Else
            InsertarToolStripButton.Enabled = True
        End If
        ImprimirToolStripButton.Enabled = True
        ' After a filtered load, Filtrar and chk2 are locked and the other filters, printing and
        ' the document box are enabled.
        FiltrarToolStripButton1.Enabled = False
        txtDoc.Enabled = True
        cmbRep.Enabled = True
        chkRep.Enabled = True
        chkRec.Enabled = True
        chkDes.Enabled = True
        chk2.Enabled = False
        txtPrv.Enabled = True
        fraFec.Enabled = True
        txtNombre.Enabled = True
        ' Sets the grid back to date order after the load.
        davDoc.Sort = "aFec"
        txtNombre.Focus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

End Class
End Namespace
