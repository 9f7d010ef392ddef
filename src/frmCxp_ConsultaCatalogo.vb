Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' Common part of the lookup dialogs (frmCxp_Consulta*/frmCxp_Consultar*): a read-only grid of
''' one catalogue, a filter by name, and a pick by double-click or Insertar that leaves the
''' chosen key in a global and closes. Each dialog says which rows it reads (Leer_catalogo),
''' which global holds "nothing picked" (Limpiar_clave) and what a pick hands back (Asigna_campos).
''' Callers do New + ShowDialog and then read the global.
''' </summary>
Public Class frmCxp_ConsultaCatalogo
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>Rows on screen; txtNombre sets its RowFilter.</summary>
    Protected davCat As New DataView

    ''' <summary>Sets the caller's global to its "nothing picked" value.</summary>
    Protected Overridable Sub Limpiar_clave()
    End Sub
    ''' <summary>Reads the catalogue; the table goes to the grid (see Llena_tabla).</summary>
    Protected Overridable Function Leer_catalogo() As DataTable
        Return Nothing
    End Function
    ''' <summary>Copies the picked row to the caller's globals.</summary>
    Protected Overridable Sub Asigna_campos(ByVal drvCat As DataRowView)
    End Sub
    ''' <summary>Column that txtNombre filters.</summary>
    Protected Overridable ReadOnly Property ColumnaNombre() As String
        Get
            Return "aDes"
        End Get
    End Property
    ''' <summary>False when the dialog only lists: Insertar is hidden and nothing is handed back.</summary>
    Protected Overridable ReadOnly Property Permite_insertar() As Boolean
        Get
            Return True
        End Get
    End Property

    Private Sub frmCxp_ConsultaCatalogo_Load( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) _
                    Handles MyBase.Load
        ' Cleared first, so a window closed without a pick (or a failed query) hands back
        ' "nothing picked" instead of whatever the global held before.
        Limpiar_clave()
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        InsertarToolStripButton.Visible = Permite_insertar
        txtNombre.Text = ""
        Exhibe_grid()
        Tool_tips()

        Ajusta_pantalla(Me, grdCat)
        Me.CenterToScreen()
        Exhibe_logo_sierra(Me, PicLogo)
        txtNombre.Focus()
    End Sub

    Private Sub Exhibe_grid()
        Try
            Dim datCat As DataTable = Leer_catalogo()
            If datCat IsNot Nothing Then
                ' The table name must stay "tabCat" to match DataGridTableStyle1.MappingName, or
                ' the column styles and headers are not applied.
                datCat.TableName = "tabCat"
                davCat = datCat.DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Enlaza_grid()
    End Sub

    ''' <summary>
    ''' Runs strSql on a new connection to strCnn and returns its rows. Values go in as
    ''' parameters. Errors reach the caller (Exhibe_grid shows them).
    ''' </summary>
    Protected Function Llena_tabla(ByVal strCnn As String, ByVal strSql As String, _
                                   ByVal ParamArray parametros() As SqlParameter) As DataTable
        Dim cnnBD As New SqlConnection
        Dim dapCat As New SqlDataAdapter
        Dim dasCat As New DataSet
        Try
            cnnBD.ConnectionString = strCnn
            cnnBD.Open()
            dapCat.SelectCommand = New SqlCommand(strSql, cnnBD)
            dapCat.SelectCommand.Parameters.AddRange(parametros)
            dapCat.Fill(dasCat, "tabCat")
            Return dasCat.Tables("tabCat")
        Finally
            dapCat.Dispose()
            cnnBD.Close()
            cnnBD.Dispose()
        End Try
    End Function

    Private Sub txtNombre_TextChanged( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
                Handles txtNombre.TextChanged
        If davCat.Table Is Nothing Then Exit Sub
        ' The grid lets go of the view while the filter changes, and takes it back only if rows
        ' are left: under Mono a read-only DataGrid whose list becomes empty can no longer move
        ' its current row, so every later pick would return the first row.
        grdCat.DataSource = Nothing
        If txtNombre.Text = "" Then
            davCat.RowFilter = ""
        Else
            davCat.RowFilter = "(" & ColumnaNombre & " LIKE '*" & Replace(Escapa_like(txtNombre.Text), "'", "''") & "*')"
        End If
        Enlaza_grid()
    End Sub

    Private Sub Enlaza_grid()
        If davCat.Count > 0 Then grdCat.DataSource = davCat
        Cuenta_registros()
    End Sub

    Private Sub Cuenta_registros()
        lblReg.Text = davCat.Count.ToString & " registros"
    End Sub

    Private Sub grdCat_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
                Handles grdCat.Click, grdCat.CurrentCellChanged
        ' CurrentRowIndex is -1 when the grid has no rows.
        If grdCat.CurrentRowIndex <> -1 Then
            grdCat.Select(grdCat.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCat_DoubleClick( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
                Handles grdCat.DoubleClick
        ' A double-click on a column header only sorts; it picks nothing.
        Dim hti As DataGrid.HitTestInfo = grdCat.HitTest(grdCat.PointToClient(Control.MousePosition))
        If hti.Type = DataGrid.HitTestType.Cell Or hti.Type = DataGrid.HitTestType.RowHeader Then
            Seleccionar()
        End If
    End Sub

    Private Sub InsertarToolStripButton_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
                Handles InsertarToolStripButton.Click
        Seleccionar()
    End Sub

    Private Sub Seleccionar()
        If Not Permite_insertar Then Exit Sub
        ' Nothing is handed back when there is no current row (empty or failed list).
        If davCat.Table Is Nothing Or grdCat.DataSource Is Nothing Then Exit Sub
        If grdCat.CurrentRowIndex < 0 Or grdCat.CurrentRowIndex >= davCat.Count Then Exit Sub
        ''''Asignación de campos seleccionados/
        Asigna_campos(davCat(grdCat.CurrentRowIndex))
        ' Salir del form..//
        Me.Close()
    End Sub

    Private Sub NuevoToolStripButton_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
                Handles NuevoToolStripButton.Click
        txtNombre.Text = ""
        txtNombre.Focus()
    End Sub

    Private Sub Tool_tips()
        ''''Tool tips/
        If Permite_insertar Then
            ToolTip1.SetToolTip(Me.grdCat, "Doble click en registro para insertar" & Chr(13) & _
                "Click en columna para ordenar")
        Else
            ToolTip1.SetToolTip(Me.grdCat, "Click en columna para ordenar")
        End If
    End Sub
End Class
End Namespace
