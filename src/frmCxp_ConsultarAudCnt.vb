' Audits accounts-payable movements against the accounting database. The Auditar button loads the
' CxpCdx rows for the picked date range into dasDoc and davDoc. Carga_Subtotal then looks up each
' row's aPol key in CntPol and stores "1" or "0" in aCnt. The filter controls, the reset and the
' audit all go through Procesa_grid, which builds a RowFilter in Ejecuta_Proceso over the rows
' already in memory and refreshes the totals. Picking a row copies its keys into module-level
' variables such as modClaveDoc and modClaveAbo.
Imports System.Data.SqlClient
Imports System.Management


Namespace TelveNix
Public Class frmCxp_ConsultarAudCnt

    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each connection field serves one kind of query and is opened and closed around its own use.
    ''' cnnBDCntPol alone stays open across a whole Carga_Subtotal loop.
    ''' </summary>
    Private cnnBDCxp As New SqlClient.SqlConnection
    Private cnnBDCnt As New SqlClient.SqlConnection
    Private cnnBDCntPol As New SqlClient.SqlConnection
    Private cnnBDCxpFec As New SqlClient.SqlConnection
    Private cnnBDCxpDoc As New SqlClient.SqlConnection
    Private cnnBDOpePrv As New SqlClient.SqlConnection
    Private claImpTxt As New claseImporteAtexto
    Private dapDoc As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' dasDoc and davDoc hold the loaded movements. davDoc is the table's DefaultView, and every
    ''' filter, total, selection and report reads through it.
    ''' </summary>
    Private dasDoc As New DataSet
    Private cmdDoc As New SqlClient.SqlCommand
    Private strDoc As String
    Private davDoc As New DataView
    Private datDoc As New DataTable
    Private darDoc As SqlClient.SqlDataReader

    Private dapPol As New SqlClient.SqlDataAdapter
    Private cmdPol As New SqlClient.SqlCommand
    Private darPol As SqlClient.SqlDataReader
    Private dasPol As New DataSet
    Private strPol As String

    Private dapPrv As New SqlClient.SqlDataAdapter
    Private cmdPrv As New SqlClient.SqlCommand
    Private darPrv As SqlClient.SqlDataReader
    Private dasPrv As New DataSet
    Private strPrv As String

    Private dapFec As New SqlClient.SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlClient.SqlCommand
    Private strFec As String
    Private davFec As New DataView
    Private datFec As New DataTable

    Private davCdx As New DataView
    Private dapCdx As New SqlClient.SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String


    Private claRegSeg As New claseRegistraSeguridad
    Private strFiltro, strFilNombre As String
    Private strFilPrv, strFilSal, strClave, strNomPrv As String
    Private strFilFecha As String
    Private strMsg As String
    Private strFilDoc As String
    Private strFilAudCxp As String, strAudCxp As String
    Private strFilTip As String, strTip As String
    Private strCvePol As String
    ''' <summary>
    ''' staCnx holds "1" when accounting may be used and "0" when it is unreachable or switched off
    ''' by parameter. Load closes the form on "0".
    ''' </summary>
    Private staCnx As String
    Private decCar, decAbo, decSal As Decimal
    Private decLim, decDis As Decimal
    Private decTotDeb, decTotHab, decTotSal As Decimal
    Private intDias As Integer
    Private intI, intMax As Integer
    Private bolExistePrv As Boolean
    Private bolExisteDoc As Boolean
    Private bolExistePol As Boolean
    Private strFecha1, strFecha2, strMsgTip As String
    Private dr1, dr2 As DataRow
    Private datFecha1, datFecha2, datFecha3, datFecVen As Date
    Private datToday As Date
    Private strClavePrv, strClaveDoc As String
    ''' <summary>
    ''' bLoad stays True until Inicializar_filtros has set the combos and pickers. While it is True
    ''' the change handlers return before filtering an empty view.
    ''' </summary>
    Private bLoad As Boolean = True
    Private Respuesta As Object

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmCxp_ConsultarAudCnt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' The selection is cleared, so a form closed without a pick leaves modClaveDoc empty.
        modClaveDoc = ""

        Inicializar_filtros()
        bLoad = False
        ' At this point vwCdx is queried with aCve equal to a fixed key, so davDoc and the grid
        ' already have a table before any audit loads CxpCdx.
        Exhibe_grid2()
        modClavePrv = 0
        Tool_tips()
        modStrSort = ""
        txtNombre.Focus()

        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
        ImprimirToolStripButton.Enabled = False
        AuditarCntToolStripButton1.Enabled = True
        cmbAudCxp.Enabled = False
        cmbTip.Enabled = False
        txtNombre.Enabled = False

        ' A failed test or a manual switch-off sets staCnx to "0", and the form then closes. The
        ' string "0" is compared with the number 0 through VB conversion.
        Conexion_a_Contabilidad()

        If staCnx = 0 Then
            Me.Close()
        End If

        Dim resizeForm As New claseResizeForm()
        resizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdDoc
        resizeForm.ResizeGrid()

        Me.CenterToScreen()

        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception

        End Try
        txtNombre.Enabled = False
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bLoad Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bLoad Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        If bLoad Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub cmbAudCxp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAudCxp.SelectedIndexChanged
        If bLoad Then Exit Sub
        Procesa_grid()
    End Sub

    Private Sub cmbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTip.SelectedIndexChanged
        If bLoad Then Exit Sub
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' The handler runs on both click and current-cell change, so moving with the keyboard also
    ''' copies the row's keys. CurrentRowIndex is -1 when the grid has no current row.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.CurrentCellChanged, grdDoc.Click
        If grdDoc.CurrentRowIndex <> -1 Then
            Asigna_campos()
            grdDoc.Select(grdDoc.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' A double click picks the row and closes the form. The caller then reads the mod* variables
    ''' that Asigna_campos filled.
    ''' </summary>
    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
        If grdDoc.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' This runs right after Exhibe_grid, when davDoc is a fresh DefaultView with no filter. Its
    ''' Count therefore equals the row count of tabDoc, which is indexed directly. The accounting
    ''' connection is opened once for the loop, and each Leer_PolCnt call reuses it.
    ''' </summary>
    Private Sub Carga_Subtotal()
        If davDoc.Count > 0 Then
            intMax = davDoc.Count
            Parametros_ProgressBar()
            cnnBDCntPol.ConnectionString = modstrcnnBDCnt
            cnnBDCntPol.Open()
            ' Each row advances the progress bar one step, and Parametros_ProgressBar set the
            ' maximum to the same count.
            For intI = 0 To davDoc.Count - 1
                PBar1.PerformStep()
                Try
                    dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                    Try
                        Try
                            ' A null aPol throws here and is treated as an empty key. PreparaParam
                            ' turns that into DBNull.
                            strCvePol = dr1("aPol").Trim
                        Catch ex As Exception
                            strCvePol = ""
                        End Try
                        Leer_PolCnt()
                        If bolExistePol Then
                            ' aCnt replaces the "-" that Exhibe_grid loads. "1" means a CntPol row
                            ' with that key exists, "0" means none was found, and it is what the
                            ' aCnt filter and the report see.
                            dr1("aCnt") = "1"
                        Else
                            dr1("aCnt") = "0"
                        End If
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
            cnnBDCntPol.Close()
            cnnBDCntPol.Dispose()
            PBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The caller must have cnnBDCntPol open. The code sets bolExistePol only when the reader
    ''' returns at least one CntPol row for strCvePol.
    ''' </summary>
    Private Sub Leer_PolCnt()
        Try
            bolExistePol = False
            strPol = "SELECT * FROM CntPol " & _
                "WHERE CntPol_Clave = @Clave"
            cmdPol = New SqlCommand(strPol, cnnBDCntPol)
            cmdPol.Parameters.AddWithValue("@Clave", PreparaParam(strCvePol))
            dapPol.SelectCommand = New SqlCommand(strPol, cnnBDCntPol)
            darPol = cmdPol.ExecuteReader()
            If darPol.HasRows Then
                If darPol.Read() Then
                    bolExistePol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPol.Dispose()
            dapPol.Dispose()
            ' The reader is closed on every path. A SqlConnection allows only one open reader, so
            ' the next row's query on the same connection depends on this close.
            If darPol IsNot Nothing Then darPol.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each loaded row gets aAbo and aSal. aAbo is the summed aHab from Calcular_DebHab for the
    ''' row's provider and document. aSal is aImp minus aAbo: an importe of 1,000.00 with 400.00 in
    ''' abonos gives 600.00.
    ''' </summary>
    Private Sub Calcular_Saldo()
        For intI = 0 To davDoc.Count - 1
            grdDoc.UnSelect(intI)
            Try
                dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                strClave = dr1("aCve")
                decCar = dr1("aImp")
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
                Calcular_DebHab()
                Try
                    dr2 = dasCdx.Tables("tabCdx").Rows(0)
                Catch ex As Exception
                    ' When no group row exists, dr2 is Nothing. The read of aHab below then throws
                    ' and abonos fall back to 0, so the saldo equals the importe.
                    dr2 = Nothing
                End Try
                Try
                    decAbo = dr2("aHab")
                Catch ex As Exception
                    decAbo = 0
                End Try
                decSal = decCar - decAbo
            Catch ex As Exception
                ' A failure anywhere in the row skips it, leaving its aAbo and aSal as they were.
                Continue For
            End Try
            dr1("aAbo") = decAbo
            dr1("aSal") = decSal
        Next

    End Sub

    ''' <summary>
    ''' The query sums debits and credits per document and provider. HAVING then keeps only the
    ''' group for strClavePrv and strClaveDoc, so tabCdx holds zero or one row. Those two fields
    ''' must be set before the call.
    ''' </summary>
    Private Sub Calcular_DebHab()
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            strCdx = "SELECT CxpCdx_Doc AS aDoc, CxpCdx_Prv AS aPrv, " & _
                "SUM(CxpCdx_Deb) AS aDeb, " & _
                "SUM(CxpCdx_Hab) AS aHab " & _
                "FROM CxpCdx " & _
                "GROUP BY CxpCdx_Doc, CxpCdx_Prv " & _
                "HAVING CxpCdx_Prv = @Prv AND CxpCdx_Doc = @Doc"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCxp)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Prv", PreparaParam(strClavePrv))
            dapCdx.SelectCommand.Parameters.AddWithValue("@Doc", PreparaParam(strClaveDoc))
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
    ''' The filter is applied while the grid is unbound. The grid is rebound only when rows remain,
    ''' so an empty result leaves it without a data source.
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
        End If
    End Sub

    ''' <summary>
    ''' Combo index 0 means no filter, 1 maps to "1" and 2 maps to "0". These apply to aCnt for the
    ''' audit combo and to aNat for the type combo.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        Select Case cmbAudCxp.SelectedIndex
            Case 0
                strAudCxp = ""
            Case 1
                strAudCxp = "1"
            Case 2
                strAudCxp = "0"
        End Select

        Select Case cmbTip.SelectedIndex
            Case 0
                strTip = ""
            Case 1
                strTip = "1"
            Case 2
                strTip = "0"
        End Select

        ' The quotes in the name are doubled for the filter literal, and asterisks on both sides
        ' match the text anywhere in aNom.
        strFilNombre = "(aNom LIKE '*" & Replace(Escapa_like(txtNombre.Text), "'", "''") & "*')"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        strFilAudCxp = "(aCnt = " & PreparaStr(strAudCxp) & ")"
        strFilTip = "(aNat = " & PreparaStr(strTip) & ")"
        ' The date condition is always appended, so strFiltro is never empty. With name "ab",
        ' audit index 2 and type index 1, it becomes (aNom LIKE '*ab*') AND (aCnt = '0') AND (aNat
        ' = '1') AND the date range.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        strFiltro = ""

        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        If strAudCxp <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilAudCxp
            Else
                strFiltro = strFiltro & " AND " & strFilAudCxp
            End If
        End If

        If strTip <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilTip
            Else
                strFiltro = strFiltro & " AND " & strFilTip
            End If
        End If

        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If

        davDoc.RowFilter = strFiltro
        ' modStrFiltro carries the filter as text to module-level code.
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdDoc.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
    End Sub

    ''' <summary>
    ''' The grid is bound to davDoc, so CurrentRowIndex indexes the sorted and filtered view rather
    ''' than the underlying table.
    ''' </summary>
    Private Sub Asigna_campos()
        modClaveDoc = davDoc.Item(grdDoc.CurrentRowIndex).Item("aDoc").ToString.Trim
        modClaveNum = davDoc.Item(grdDoc.CurrentRowIndex).Item("aNum").ToString.Trim
        modClavePrv = davDoc.Item(grdDoc.CurrentRowIndex).Item("aPrv").ToString.Trim
        modClaveNom = davDoc.Item(grdDoc.CurrentRowIndex).Item("aNom").ToString.Trim
        ' modClaveAbo takes aHab as it is, without conversion to text.
        modClaveAbo = davDoc.Item(grdDoc.CurrentRowIndex).Item("aHab")
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdDoc, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' The caller sets strDoc before the call. bolExisteDoc becomes True only when that query
    ''' returns a row, and the code uses its own connection, which it opens and closes.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDCxpDoc.ConnectionString = modstrcnnBDCxp
            cnnBDCxpDoc.Open()
            cmdDoc = New SqlCommand(strDoc, cnnBDCxpDoc)
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDCxpDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                If darDoc.Read() Then
                    bolExisteDoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDCxpDoc.Close()
            cnnBDCxpDoc.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_grid2()
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()

            ' PreparaStr quotes the fixed key for the SQL literal.
            strDoc = "SELECT * FROM vwCdx WHERE aCve = " & PreparaStr("00000000")
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDCxp)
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
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The query loads every CxpCdx movement in the picked date range, joined to CxpTip for the
    ''' type description. Because of the inner join, movements whose type has no CxpTip row are left
    ''' out. aCnt starts as "-" and aSta as 0, and Carga_Subtotal replaces aCnt.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
            strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
            ' The dates go to SQL as yyyyMMdd strings, a form SQL Server reads the same way under
            ' any language setting.
            strFilFecha = "(CxpCdx.CxpCdx_Fec >= " & PreparaStr(strFecha1) & " AND CxpCdx.CxpCdx_Fec <= " & PreparaStr(strFecha2) & ")"
            strDoc = "SELECT CxpCdx.CxpCdx_Con AS aCon, CxpCdx.CxpCdx_Cve AS aCve, " & _
            "CxpCdx.CxpCdx_Doc AS aDoc, CxpCdx.CxpCdx_Num AS aNum, CxpCdx.CxpCdx_Prv AS aPrv, " & _
            "CxpCdx.CxpCdx_Nom AS aNom, CxpCdx.CxpCdx_Nat AS aNat, CxpCdx.CxpCdx_Deb AS aDeb, " & _
            "CxpCdx.CxpCdx_Hab AS aHab, CxpCdx.CxpCdx_Fec AS aFec, CxpCdx.CxpCdx_Ven AS aVen, " & _
            "CxpCdx.CxpCdx_Des AS aDes, CxpCdx.CxpCdx_Tca AS aTca, CxpCdx.CxpCdx_Tip AS aTip, " & _
            "CxpTip.CxpTip_Des AS aDti, 0 AS aSta, " & _
            "CxpCdx.CxpCdx_Pol AS aPol, CxpCdx.CxpCdx_Ban AS aBan, " & _
            "'-' AS aCnt FROM CxpCdx INNER JOIN " & _
            "CxpTip ON CxpCdx.CxpCdx_Tip = CxpTip.CxpTip_Tip WHERE " & _
            strFilFecha
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDCxp)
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
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Totals cover only the rows visible through the current filter. It walks them by moving
    ''' CurrentRowIndex. Saldo is abonos minus cargos: cargos 1,500.00 and abonos 2,000.00 give
    ''' 500.00. An empty view shows 0.
    ''' </summary>
    Private Sub Exhibe_Totales()
        ' The totals are reset on every call, so each call recomputes them for the current filter
        ' instead of adding to earlier ones.
        decTotDeb = 0
        decTotHab = 0
        decTotSal = 0
        If davDoc.Count > 0 Then
            grdDoc.CurrentRowIndex = 0
        End If
        For intI = 0 To davDoc.Count - 1
            decTotDeb += davDoc.Item(grdDoc.CurrentRowIndex).Item("aDeb")
            decTotHab += davDoc.Item(grdDoc.CurrentRowIndex).Item("aHab")
            grdDoc.UnSelect(grdDoc.CurrentRowIndex)
            grdDoc.CurrentRowIndex = intI + 1
        Next
            decTotSal = decTotHab - decTotDeb
            ' The count uses "##0" and the amounts "#,##0.00": 1234.5 shows as 1,234.50.
            lblDocs.Text = Format(davDoc.Count, "##0")
            lblCar.Text = Format(decTotDeb, "#,##0.00")
            lblAbo.Text = Format(decTotHab, "#,##0.00")
            lblSal.Text = Format(decTotSal, "#,##0.00")
        ' After the walk, row 0 is made current again, so the grid does not stay on the last row
        ' visited.
        If davDoc.Count > 0 Then
            grdDoc.CurrentRowIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Setting the combos and pickers fires their change handlers. These run Procesa_grid on the
    ''' current davDoc unless bLoad is still True.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        cmbTip.SelectedIndex = 0
        cmbAudCxp.SelectedIndex = 0
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' This builds SQL or filter literals. Blank input gives the bare word NULL, and other input is
    ''' quoted with its quotes doubled and then trimmed: O'Neil gives 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' A blank value is sent as DBNull, so the parameter reaches SQL as NULL. Any other value is
    ''' sent trimmed.
    ''' </summary>
    Private Function PreparaParam(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' The start picker runs from the first movement date to today, and the end picker from that
    ''' start to today. The limits an audit narrowed are opened first; Value is then assigned
    ''' before MinDate and MaxDate.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            ' DateTimePicker throws when Value falls outside MinDate and MaxDate, so the limits
            ' are widened before the new values are assigned.
            dtpFechaIni.MinDate = DateTimePicker.MinimumDateTime
            dtpFechaIni.MaxDate = DateTimePicker.MaximumDateTime
            dtpFechaFin.MinDate = DateTimePicker.MinimumDateTime
            dtpFechaFin.MaxDate = DateTimePicker.MaximumDateTime
            cnnBDCxpFec.ConnectionString = modstrcnnBDCxp
            cnnBDCxpFec.Open()
            strFec = "SELECT MIN(CxpCdx_Fec) FROM CxpCdx"
            cmdFec = New SqlCommand(strFec, cnnBDCxpFec)
            Try
                ' With no movements, MIN returns DBNull. Its conversion to Date throws, and the
                ' picker falls back to today.
                dtpFechaIni.Value = cmdFec.ExecuteScalar()
                datFecha1 = dtpFechaIni.Value
            Catch ex As Exception
                dtpFechaIni.Value = Today.Date
                datFecha1 = Today.Date
            End Try

            strFec = "SELECT MAX(CxpCdx_Fec) FROM CxpCdx"
            cmdFec = New SqlCommand(strFec, cnnBDCxpFec)
            Try
                dtpFechaFin.Value = cmdFec.ExecuteScalar()
                datFecha2 = dtpFechaFin.Value
            Catch ex As Exception
                dtpFechaFin.Value = Today.Date
                datFecha2 = Today.Date
            End Try

            'Limita a la fecha inicial
            dtpFechaIni.MinDate = dtpFechaIni.Value
            dtpFechaIni.MaxDate = Today.Date

            'Limita a la fecha final
            dtpFechaFin.MinDate = dtpFechaIni.Value
            dtpFechaFin.MaxDate = Today.Date
        Catch ex As Exception
        Finally
            cnnBDCxpFec.Close()
            cnnBDCxpFec.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The step is 1 and the maximum equals intMax, so one PerformStep per row fills the bar
    ''' exactly.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Two checks apply in order. The first is whether the accounting database opens. The second is
    ''' whether the first character of modVecCxp switches the interface off.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        Dim strPru As String

        strPru = PruebaConexion_BDCnt()
        If strPru <> "" Then
            MessageBox.Show("Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.", "No hay conexión a Contabilidad", MessageBoxButtons.OK, MessageBoxIcon.Error)
            staCnx = "0"
            modIntCnx = 0
        Else
            staCnx = "1"
            modIntCnx = 1
        End If
        If Mid(modVecCxp, 1, 1) = "0" Then
            MessageBox.Show("Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.", "No hay conexión a Contabilidad", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A manual switch-off changes only staCnx and modStaCnx, so modIntCnx stays at 1 when
            ' the database is reachable.
            staCnx = "0"
        End If
        modStaCnx = staCnx
    End Sub

    ''' <summary>
    ''' An empty string means success, and otherwise the result is the error message. An already
    ''' open connection counts as success without a new test. The Finally block runs before either
    ''' Return, so a tested connection is always closed.
    ''' </summary>
    Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function

    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' The reset reopens the date limits that an audit pinned, and the data is then reloaded
        ' for the full range.
        Inicializar_filtros()
        Exhibe_grid()
        ' The reloaded rows come with aCnt "-": they are checked against accounting again.
        Carga_Subtotal()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            Asigna_campos()
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        strMsg = "Auditoria CXP-CNT"
        ' The header text is the date range plus the type label. The audit label goes separately
        ' through modAudCxp.
        modFiltros = ""
        Select Case cmbAudCxp.SelectedIndex
            Case 0
                modAudCxp = ""
            Case 1
                modAudCxp = "REGISTRADOS"
            Case 2
                modAudCxp = "NO REGISTRADOS"
        End Select
        Select Case cmbTip.SelectedIndex
            Case 0
                strMsgTip = ""
            Case 1
                strMsgTip = "  -  PAGOS"
            Case 2
                strMsgTip = "  -  COMPRAS"
        End Select
        modFiltros = modFiltros & "Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString
        modFiltros = modFiltros & strMsgTip
        modRep = 27
        ' The report receives the view itself, with its current sort and filter, so it prints only
        ' the rows shown.
        modDataView = davDoc
        Dim frmImp As New frmCxp_ImpReportes
        frmImp.ShowDialog()
        frmImp.Dispose()
        strTipo = "R"
        strActividad = "Reporte: " & strMsg
        ' The activity is logged after the report dialog closes, with type "R" and the report
        ' name.
        Registra_seguridad()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AuditarCntToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AuditarCntToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        ' Both pickers are pinned to the loaded range. Exhibe_grid fetches only these dates and
        ' all later filtering is client-side, so the pickers can only narrow within data that is
        ' present.
        dtpFechaIni.MinDate = dtpFechaIni.Value.Date
        dtpFechaIni.MaxDate = dtpFechaFin.Value.Date
        dtpFechaFin.MinDate = dtpFechaIni.Value.Date
        dtpFechaFin.MaxDate = dtpFechaFin.Value.Date
        ' The order matters. Exhibe_grid loads, Carga_Subtotal fills aCnt on the unfiltered table,
        ' and only then does Procesa_grid filter on aCnt.
        Exhibe_grid()
        Carga_Subtotal()
        Procesa_grid()

        NuevoToolStripButton.Enabled = True
        ImprimirToolStripButton.Enabled = True
        AuditarCntToolStripButton1.Enabled = False
        cmbAudCxp.Enabled = True
        cmbTip.Enabled = True
        fraFec.Enabled = True
        txtNombre.Enabled = True

        ' The sort is set before the combos change, so the filter runs they trigger show rows
        ' ordered by date, document and number.
        davDoc.Sort = "aFec, aDoc, aNum"

        ' Both changes trigger Procesa_grid. The view opens on rows with aCnt "0", those without a
        ' CntPol match, and aNat "1".
        cmbAudCxp.SelectedIndex = 2
        cmbTip.SelectedIndex = 1

        txtNombre.Focus()

        Cursor.Current = Cursors.Default
    End Sub

End Class
End Namespace
