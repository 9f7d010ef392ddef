' Lets the user pick an account from the accounting catalog and hands its key and name back
' through shared variables. On load it checks that the accounting database can be opened, then
' runs one query chosen by mGto, binds the resulting DataView to the grid and resizes the form.
' Each change to the key box, name box or combo rebuilds the view's RowFilter. A double click or
' the Insert button copies the current row into modClaveCnt and modNomCta and closes the form.
' Print passes the filtered view to the report form.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Namespace TelveNix
Public Class frmCxp_CatCtaDesMay
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    '''Conexiones estándares
    '''</summary>
    ''' 
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim dasCuenta As New DataSet
    Dim cmdCuenta As New SqlCommand
    '''<summary>
    '''Variables utilizadas para exhibir el grid
    '''</summary>
    ''' 
    Dim strCuenta As String
    ''' <summary>
    ''' One view is shared by the grid, the filter, the selection and the report; Exhibe_grid
    ''' replaces it with the loaded table's DefaultView.
    ''' </summary>
    Dim davCuenta As New DataView
    Dim datCuenta As New DataTable
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String
    ''' <summary>
    ''' Filter pieces rebuilt on every pass of Ejecuta_Proceso and joined with AND.
    ''' </summary>
    Dim strFilCta As String
    Dim strFilBal As String
    Dim strFilRes As String

    Dim strCarGto As String = "g"

    Private Sub frmCnt_ConsultarCatCtaDesMay_Load( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                    Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared first, so a form closed without a selection leaves the caller an empty key.
        modClaveCnt = ""
        ' Returns an empty string when the connection opens and the exception message when it does
        ' not.
        Dim strRes As String = PruebaConexion_BDCnt()
        If strRes <> "" Then
            MessageBox.Show("Interfase a Contabilidad Inactivada." & Chr(13) & _
            modstrBDCnt & " sin conexión.", "Consulta no autorizada...", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        Else
            ''''Inicialización de filtros/
            Inicializar_filtros()
            ''''Exhibir Grid//
            Exhibe_grid()

            ' Tool tips//
            Tool_tips()
            ' Any other mGto value keeps the designer title.
            Select Case mGto

                Case 0
                    Me.Text = "Sistema de Cuentas por Pagar - Catálogo de cuentas contables (De mayores...)"
                Case 1
                    Me.Text = "Sistema de Cuentas por Pagar - Cuentas de gastos"
            End Select
            modStrSort = ""
            Dim slogo As claseLogoSierra : Dim slo As New claseResizeForm
            slo.ResizeForm(Me, mWidht, mHeight)
            ' mGrd is set before ResizeGrid, which is called with no argument.
            mGrd = grdCuenta : slo.ResizeGrid() : Me.CenterToScreen()
            slogo = New claseLogoSierra : slogo.clase_ExhibeLogo()
            ' A failure here leaves the logo set on the earlier line, and the icon keeps its
            ' default.
            Try
                PicLogo.Image = slogo.clase_picLogo1c
            Catch exc As Exception
            End Try
            Try
                Me.Icon = slogo.clase_icon
            Catch exc As Exception
            End Try
        End If
    End Sub
    Private Sub txtNombre_TextChanged( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
                Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub
    Private Sub txtCta_TextChanged( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
                Handles txtCta.TextChanged
        Procesa_grid()
    End Sub
    Private Sub cmbMay_SelectedIndexChanged( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
                Handles cmbMay.SelectedIndexChanged
        ' Index 0 adds no rubric condition, 1 keeps rubrics 1 to 3 and 2 keeps rubrics 4 and 5
        ' (see Ejecuta_Proceso).
        modBalRes = cmbMay.SelectedIndex
        Procesa_grid()
    End Sub
    Private Sub grdCuenta_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
                Handles grdCuenta.Click, grdCuenta.CurrentCellChanged
        ' CurrentRowIndex is -1 when the grid has no rows; otherwise the whole current row is
        ' highlighted.
        If grdCuenta.CurrentRowIndex <> -1 Then
            grdCuenta.Select(grdCuenta.CurrentRowIndex)
        Else
            Exit Sub
        End If
    End Sub
    Private Sub grdCuenta_DoubleClick( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
                Handles grdCuenta.DoubleClick
        ' Only an empty view skips the selection, so the form stays open.
        If davCuenta.Count > 0 Then
            ''''Asineación de campos seleccionados/
            Asigna_campos()

            ' Salir del form..//
            Me.Close()
        End If
    End Sub
    Private Sub Procesa_grid()

        ' Under Mono a read-only DataGrid whose bound list turns from empty to filled can no longer
        ' move its current row: the grid lets go of the view while the filter changes.
        grdCuenta.DataSource = Nothing
        ''''Construye el filtro/
        Ejecuta_Proceso()
        ' When the filter matches nothing, the grid stays unbound and shows no rows.
        If davCuenta.Count > 0 Then grdCuenta.DataSource = davCuenta
    End Sub
    ''' <summary>
    ''' For key "11", name "caja" and modBalRes 1, the result is (aCta LIKE '11*') AND (aNom LIKE
    ''' '*caja*') AND (aRub = '1' OR aRub = '2' OR aRub = '3'). The key is a prefix match, the name
    ''' a contains match, and empty boxes add nothing.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        'Campo Cta
        strFilCta = "(aCta LIKE " & _
        PreparaStr(Escapa_like(txtCta.Text) _
        & "*") & ")"
        'Campo nombre
        strFilNombre = "(aNom LIKE " & "'*" & _
        Replace(Escapa_like(Me.txtNombre.Text), "'", "''") & "*')"

        strFilBal = "(aRub = '1' OR aRub = '2' OR aRub = '3')"
        strFilRes = "(aRub = '4' OR aRub = '5')"

        strFiltro = ""

        If txtCta.Text <> "" Then
            strFiltro = strFilCta
        End If

        If txtNombre.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilNombre
            Else
                strFiltro = strFiltro & " AND " & strFilNombre
            End If
        End If
        ' Val turns the stored combo index into a number, so 0 or any other value adds no rubric
        ' condition.
        Select Case Val(modBalRes)
            Case 1
                If strFiltro = "" Then
                    strFiltro = strFilBal
                Else
                    strFiltro = strFiltro & " AND " & strFilBal
                End If
            Case 2
                If strFiltro = "" Then
                    strFiltro = strFilRes
                Else
                    strFiltro = strFiltro & " AND " & strFilRes
                End If
        End Select
        davCuenta.RowFilter = strFiltro
        ' The final filter string is also published to a shared variable.
        modStrFiltro = strFiltro

    End Sub
    Private Sub Inactivar_campos()
        grdCuenta.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
    End Sub
    ''' <summary>
    ''' The grid row index is used directly on davCuenta; this holds because the grid is bound to
    ''' that same view, so sorted or filtered positions match.
    ''' </summary>
    Private Sub Asigna_campos()
        ''''Asineación de campos seleccionados/
        modClaveCnt = davCuenta(grdCuenta.CurrentRowIndex)("aCta").ToString.Trim
        modNomCta = davCuenta(grdCuenta.CurrentRowIndex)("aNom").ToString.Trim
    End Sub
    Private Sub Tool_tips()
        ''''Tool tips/
        ToolTip1.SetToolTip(Me.grdCuenta, "Doble click en registro para insertar" & Chr(13) & _
            "Click en columna para ordenar")
    End Sub

    ''' <summary>
    ''' Loads the catalog once per form; all later filtering happens in memory on the view.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            ''''Exhibir Grid//
            ' Definir instrucción "select" ..//
            Me.cnnBDCnt.ConnectionString = modstrcnnBDCnt
            Me.cnnBDCnt.Open()
            ' Expense mode keeps keys 4, 9, 14 or 19 characters long whose 100th CntCat_Cen
            ' character is '1'. aRub is the key's first character and feeds the rubric filters.
            If mGto = 1 Then
                'Gastos
                Me.strCuenta = "SELECT LEFT(CntCat_Clave, 19) AS aCta, CntCat_Nombre AS aNom, " + _
                "LEFT(CntCat_Clave, 1) AS aRub, CntCat_Cen AS aCec " + _
                "FROM CntCat WHERE (LEN(CntCat_Clave) = " & PreparaStr("4") _
                & " OR LEN(CntCat_Clave) = " & PreparaStr("9") _
                & " OR LEN(CntCat_Clave) = " & PreparaStr("14") _
                & " OR LEN(CntCat_Clave) = " & PreparaStr("19") _
                & ") AND " + _
    "SUBSTRING(CntCat_Cen,100,1) = " & PreparaStr("1")
            Else
                strCuenta = "SELECT * FROM vwCatCtaM123 "
            End If

            ' Instrucción a tabla..//
            Me.dapCuenta.SelectCommand = New System.Data.SqlClient.SqlCommand(strCuenta, cnnBDCnt)

            ' Llenar Dataset ..//
            Me.dasCuenta = New System.Data.DataSet
            ' The rows are stored under the table name "grdCuenta", which the next lines read
            ' back.
            Me.dapCuenta.Fill(dasCuenta, "grdCuenta")
            datCuenta = dasCuenta.Tables("grdCuenta")

            If Not dasCuenta Is Nothing Then
                ' Crear filtro af DataView ..//
                Me.davCuenta = New System.Data.DataView
                ' Binding to the table's DefaultView means the later RowFilter changes act on this
                ' loaded table.
                Me.davCuenta = dasCuenta.Tables("grdCuenta").DefaultView

                ' Enlazar el DataView al control..//
                Me.grdCuenta.DataSource = davCuenta

            End If

        Catch exc As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & _
                                                       Err.Description, _
                                                       "Error", _
                                                       MessageBoxButtons.OK, _
                                                       MessageBoxIcon.Error)
        Finally
            ' The adapter, dataset and connection are released here, but davCuenta still refers to
            ' the filled table.
            dapCuenta.Dispose()
            dasCuenta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Inicializar_filtros()
        ' Inicializando filtros..//
        txtCta.Text = ""
        txtNombre.Text = ""
        ' Expense mode locks the combo at index 0, so no rubric condition ever applies there.
        cmbMay.SelectedIndex = 0
        If mGto = 1 Then
            cmbMay.Enabled = False
        Else
            cmbMay.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' A blank value becomes unquoted NULL; otherwise quotes are doubled and the trimmed text is
    ''' wrapped, so a'b becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function
    ''' <summary>
    ''' Opens only when the connection is not already open, and closes and disposes it even on
    ''' success; this is why Exhibe_grid sets the connection string again before opening.
    ''' </summary>
    Function PruebaConexion_BDCnt( _
                        Optional ByVal UserName As String = "", _
                        Optional ByVal Password As String = "", _
                        Optional ByVal DataSource As String = "") As String
        ' Commit y Rollback ..//
        If Me.cnnBDCnt.State <> ConnectionState.Open Then
            Try
                Me.cnnBDCnt.ConnectionString = modstrcnnBDCnt
                Me.cnnBDCnt.Open()

            Catch exc As Exception

                Return exc.Message

            Finally
                Me.cnnBDCnt.Close()
                Me.cnnBDCnt.Dispose()
            End Try
        End If
        Return ("")
    End Function
    Private Sub NuevoToolStripButton_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
                Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ''''Inicialización de filtros/
        Inicializar_filtros()
        ' Resetting the filters only fires the change handlers for values that actually changed,
        ' so the view is refreshed explicitly.
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub InsertarToolStripButton_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
                Handles InsertarToolStripButton.Click
        Try
            ' With no current row this throws, and the catch shows why and keeps the form open.
            Asigna_campos()
            Me.Close()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        End Try
    End Sub
    Private Sub ImprimirToolStripButton_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
                Handles ImprimirToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor
        Try
            ' The report number, title and current filtered view reach the report form through
            ' shared variables set before it opens.
            mTit = "" : modRep = 41
            modDataView = davCuenta
            Dim frmC As New frmCxp_ImpReportes
            frmC.ShowDialog()
            frmC.Dispose()
            ' The activity is recorded only after the report dialog closes without an exception.
            strTipo = "R" : strActividad = "Reporte: Catálogo de cuentas. Desde Mayores. "
            Registra_seguridad()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        End Try
        Cursor.Current = Cursors.Default

    End Sub
End Class
End Namespace
