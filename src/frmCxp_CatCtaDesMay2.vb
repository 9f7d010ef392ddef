' Lets the user attach ledger accounts from the CntCat table to a department (localización), or
' pick an account already attached to one. Each account stores in CntCat_Cen a 100-character
' vector of '0'/'1' flags. A typed 3-digit department code is turned into a position in that
' vector (strCc), and the flag at that position is copied into the aSta column and used for
' filtering. Exhibe_grid loads every account into davCuenta, Procesa_grid narrows it through a
' RowFilter built from the text boxes and combos, and Calcular_Sta refreshes aSta. A double click
' either returns the account through module variables and closes (mStaGto = 1), or flips the flag
' and writes the whole vector back.
Imports System.Data.SqlClient

Namespace TelveNix
''' <summary>
''' Every database method sets the connection string, opens the shared cnnBDCnt and closes and
''' disposes it in its Finally block, so the one connection object is reused from call to call and
''' is not left open between them.
''' </summary>
Public Class frmCxp_CatCtaDesMay2
    '--- Para pedir seguridad y determinar disponibilidad
    Dim claExhibeLogo As New claseExhibeLogo
    '---
    '--- Conexiones a base de datos
    Dim cnnBDCnt As New SqlConnection
    '---
    '--- grdCuenta
    Private dapCuenta As New SqlDataAdapter
    Private dasCuenta As New DataSet
    Private cmdCuenta As New SqlCommand
    Dim strCuenta As String
    ''' <summary>
    ''' Replaced by each Exhibe_grid call, so any RowFilter has to be applied again after a reload;
    ''' Actualizar_Cambios does this through Ejecuta_Proceso.
    ''' </summary>
    Private davCuenta As New DataView
    Dim datCuenta As New DataTable
    '---
    '--- cmbRub
    Private dapTip As New SqlDataAdapter
    Private cmdTip As New SqlCommand
    Private darTip As SqlDataReader
    Private dasTip As New DataSet
    '---
    '--- Datos de localizaciones
    Private dapCec As New SqlDataAdapter
    Private cmdCec As New SqlCommand
    Private darCec As SqlDataReader
    Private davCec As New DataView
    Private dasCec As New DataSet
    Dim strTip, strCec As String
    '---
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Order matters: the connection test runs first, filters are reset before the grid is loaded,
    ''' and Calcular_Sta runs after loading because the query returns '-' in aSta.
    ''' </summary>
    Private Sub frmCxp_CatCtaDesMay2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Cleared so a caller reading it after the form closes finds an empty key unless
        ' Asigna_campos copied a row.
        modClaveCnt = ""
        If PruebaConexion_BDCnt() <> "" Then
            MessageBox.Show("Interfase a Contabilidad Inactivada." & Chr(13) & modstrBDCnt & " sin conexión.", "Consulta no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        Inicializar_filtros()
        Exhibe_grid()
        Calcular_Sta()
        Tool_tips()
        modStrSort = ""
        ' mStaGto = 1 is the pick-an-account mode: the assign controls are hidden and the list is
        ' fixed to accounts flagged for the department.
        If mStaGto = 1 Then
            chkAsi.Visible = False
            cmbAsig.Visible = False
            cmbMay.Visible = False
            cmbAsig.SelectedIndex = 1
            Me.Text = "Sistema de Cuentas por Pagar - Cuentas contables de gastos asignadas"
        Else
            chkAsi.Visible = True
            cmbAsig.Visible = True
            cmbMay.Visible = True
            cmbAsig.SelectedIndex = 0
            Me.Text = "Sistema de Cuentas por Pagar - Asignar cuentas contables a gastos"
        End If

        ' When the 22nd character of modVecCxp is "1", the department is prefilled, and
        ' txtCc_TextChanged then does the lookup if the text reaches MaxLength.
        If Mid(modVecCxp, 22, 1) = "1" Then
            txtCc.Text = modClaveCec
        End If

        '--- Size del forma
        Dim objResizeForm As New claseResizeForm
        objResizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCuenta
        objResizeForm.ResizeGrid()
        Me.CenterToScreen()
        '---
        '--- Logo
        Dim objLogoSierra As New claseLogoSierra
        objLogoSierra.clase_ExhibeLogo()

        ' The empty Catch keeps the image already set above if the second logo cannot be loaded.
        Try
            Me.PicLogo.Image = objLogoSierra.clase_picLogo1c
        Catch exc As Exception

        End Try


        Try
            Me.Icon = objLogoSierra.clase_icon
        Catch exc As Exception

        End Try

        txtCc.Focus()

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub txtCta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCta.TextChanged
        Procesa_grid()
    End Sub

    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilCta As String
    Dim strFilBal As String
    Dim strFilRes As String
    Private Sub cmbMay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMay.SelectedIndexChanged
        modBalRes = cmbMay.SelectedIndex
        Procesa_grid()
    End Sub

    Private Sub cmbAsig_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAsig.SelectedIndexChanged
        ' Without a department code there is no vector position to filter on, so the grid is left
        ' as it is.
        If txtCc.Text = "" Or txtCc.Text = " " Then
            txtCc.Text = ""
        Else
            ' Index 1 reloads from the database so flags just written by double clicks are shown.
            If cmbAsig.SelectedIndex = 1 Then
                Actualizar_Cambios()
            Else
                Procesa_grid()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Highlights the whole current row on a click or cell move.
    ''' </summary>
    Private Sub grdCuenta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.Click, grdCuenta.CurrentCellChanged
        If grdCuenta.CurrentRowIndex <> -1 Then
            grdCuenta.Select(grdCuenta.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCuenta_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.DoubleClick
        If davCuenta.Count > 0 Then
            grdCuenta.Select(grdCuenta.CurrentRowIndex)
            strCtaCnt = davCuenta.Item(grdCuenta.CurrentRowIndex).Item("aCta").ToString.Trim

            strVecCec = davCuenta.Item(grdCuenta.CurrentRowIndex).Item("aCec").ToString.Trim
            ' Padding to 100 characters lets the Mid assignment below reach any position.
            Verificar_VectorCec()

            '--- Cambiar el vector
            If mStaGto = 1 Then
                Asigna_campos()
                Me.Close()
            Else
                If chkAsi.Checked = True Then
                    ' The Mid statement turns the position string into a number, so strCc "062"
                    ' replaces the 62nd character.
                    Mid(strVecCec, strCc, 1) = "1"
                    davCuenta.Item(grdCuenta.CurrentRowIndex).Item("aSta") = "1"
                Else
                    Mid(strVecCec, strCc, 1) = "0"
                    davCuenta.Item(grdCuenta.CurrentRowIndex).Item("aSta") = "0"
                End If
                ' The whole vector is written back, so the flags for every other department keep
                ' their read values; the row keeps the new vector for the next change.
                davCuenta.Item(grdCuenta.CurrentRowIndex).Item("aCec") = strVecCec
                ' strDatos carries this text to Actualiza_datos, which binds @Cen to strVecCec and
                ' @Clave to strCtaCnt.
                strTip = "UPDATE CntCat SET CntCat_Cen = @Cen WHERE CntCat_Clave = @Clave"

                dapTip.UpdateCommand = New SqlCommand(strTip, cnnBDCnt)
                strDatos = strTip
                Actualiza_datos()
                ' Reloads only when the list shows assigned accounts, since the new flag can
                ' remove the row from that view.
                Actualizar_Cambios()
                Beep()
            End If
        End If
    End Sub

    Dim strCtaCnt As String
    Dim strVecCec As String
    Dim strFilSta As String
    ''' <summary>
    ''' Pads the vector with "0" to 100 characters, e.g. "0101" plus 96 zeros. A vector longer than
    ''' 100 gives StrDup a negative count, which throws, and the vector is then replaced with 100
    ''' zeros.
    ''' </summary>
    Private Sub Verificar_VectorCec()
        Try
            strVecCec = strVecCec & StrDup(100 - Len(strVecCec), "0")
        Catch ex As Exception
            strVecCec = StrDup(100, "0")
        End Try
    End Sub
    ''' <summary>
    ''' Any error is only shown in a message box, so the calling code carries on as if the update
    ''' succeeded.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.Parameters.AddWithValue("@Cen", ValorParametro(strVecCec))
            cmdDatos.Parameters.AddWithValue("@Clave", ValorParametro(strCtaCnt))
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Copies the current row and the department name into module variables for the form that
    ''' opened this one.
    ''' </summary>
    Private Sub Asigna_campos()
        modClaveCnt = davCuenta.Item(grdCuenta.CurrentRowIndex).Item("aCta").ToString.Trim
        modNomCta = davCuenta.Item(grdCuenta.CurrentRowIndex).Item("aNom").ToString.Trim
        Try
            mDep = lblCec.Text.Trim
        Catch ex As Exception
            mDep = ""
        End Try
    End Sub

    Private Sub Procesa_grid()
        ' Under Mono a read-only DataGrid whose bound list turns from empty to filled can no longer
        ' move its current row: the grid lets go of the view while the filter changes.
        grdCuenta.DataSource = Nothing
        Ejecuta_Proceso()
        ' The view is bound again only when it has rows; when the filter leaves none, the grid
        ' stays unbound.
        If davCuenta.Count > 0 Then grdCuenta.DataSource = davCuenta
        lblTot2.Text = davCuenta.Count.ToString
        ' aSta is refreshed for the rows the new filter shows.
        Calcular_Sta()
    End Sub
    Private Sub Ejecuta_Proceso()

        ' The account filter is a prefix match and the name filter a contains match, both built
        ' from the text escaped by Escapa_like.
        strFilCta = "(aCta LIKE " + PreparaStr(Escapa_like(txtCta.Text) + "*") + ")"
        strFilNombre = "(aNom LIKE " + Chr(39) + "*" & Replace(Escapa_like(txtNombre.Text), "'", "''") & "*" + Chr(39) + ")"

        strFilBal = "(aRub = '1' OR aRub = '2' OR aRub = '3')"
        strFilRes = "(aRub = '4' OR aRub = '5')"

        Select Case cmbAsig.SelectedIndex
            Case 1
                ' SUBSTRING in a DataView expression is 1-based, matching the Mid positions used
                ' elsewhere.
                strFilSta = "(SUBSTRING(aCec," & strCc & ",1) = " + PreparaStr(1) + ")"
            Case 2
                strFilSta = "(SUBSTRING(aCec," & strCc & ",1) = " + PreparaStr(0) + ")"
        End Select

        ' Parts are joined with AND. For example, with empty text boxes, modBalRes 1, cmbAsig
        ' index 2 and strCc "062", the filter becomes "(aRub = '1' OR aRub = '2' OR aRub = '3')
        ' AND (SUBSTRING(aCec,062,1) = '0')".
        strFiltro = ""
        If txtCta.Text <> "" Then strFiltro = strFilCta
        If txtNombre.Text <> "" Then If strFiltro = "" Then strFiltro = strFilNombre Else strFiltro = strFiltro & " AND " & strFilNombre
        '---
        Select Case Val(modBalRes)
            Case 1
                If strFiltro = "" Then strFiltro = strFilBal Else strFiltro = strFiltro & " AND " & strFilBal
            Case 2
                If strFiltro = "" Then strFiltro = strFilRes Else strFiltro = strFiltro & " AND " & strFilRes
        End Select

        ' Index 0 shows all accounts, so strFilSta is only used for indexes 1 and 2.
        If cmbAsig.SelectedIndex <> 0 Then
            If strFiltro = "" Then strFiltro = strFilSta Else strFiltro = strFiltro & " AND " & strFilSta
        End If

        davCuenta.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub

    Private Sub Inactivar_campos()
        grdCuenta.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(Me.grdCuenta, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_grid()
        Try

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            ' aRub is the first character of the account key, which the cmbMay filter uses. aSta
            ' is a placeholder filled by Calcular_Sta.
            strCuenta = "SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom, CntCat_Cen AS aCec, LEFT(CntCat_Clave, 1) AS aRub, " & _
                "'-' AS aSta FROM CntCat"

            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            dasCuenta = New DataSet
            dapCuenta.Fill(dasCuenta, "grdCuenta")

            datCuenta = dasCuenta.Tables("grdCuenta")

            If dasCuenta Is Nothing Then
            Else
                davCuenta = New DataView
                davCuenta = dasCuenta.Tables("grdCuenta").DefaultView
                grdCuenta.DataSource = davCuenta
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCuenta.Dispose()
            dasCuenta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        lblTot2.Text = davCuenta.Count.ToString
    End Sub

    Dim intI As Integer
    Dim intDep As Integer
    ''' <summary>
    ''' Moves the grid's current row through each row of the filtered view, clearing its highlight,
    ''' and sets aSta from the character at strCc. Rows hidden by the filter keep their previous
    ''' aSta. The first row is then selected.
    ''' </summary>
    Private Sub Calcular_Sta()
        For intI = 0 To davCuenta.Count - 1
            grdCuenta.CurrentRowIndex = intI
            grdCuenta.UnSelect(grdCuenta.CurrentRowIndex)
            strVecCec = davCuenta.Item(grdCuenta.CurrentRowIndex).Item("aCec").ToString.Trim
            Verificar_VectorCec()

            If Mid(strVecCec, strCc, 1) = "1" Then
                davCuenta.Item(grdCuenta.CurrentRowIndex).Item("aSta") = "1"
            Else
                davCuenta.Item(grdCuenta.CurrentRowIndex).Item("aSta") = "0"
            End If

        Next

        If davCuenta.Count > 0 Then
            grdCuenta.CurrentRowIndex = 0
            grdCuenta.Select(grdCuenta.CurrentRowIndex)
        End If

    End Sub
    Dim strCc As String
    Private Sub Inicializar_filtros()
        ' "100" is the position that code 050 maps to, so before a code is typed aSta reflects
        ' that position.
        strCc = "100"
        txtCc.Text = ""
        lblCec.Text = ""

        txtCta.Text = ""
        txtNombre.Text = ""

        ' Setting the indexes fires the change handlers; cmbAsig's returns early because txtCc was
        ' cleared just above.
        cmbMay.SelectedIndex = 0
        cmbAsig.SelectedIndex = 0

        If mGto = 1 Then
            cmbMay.Enabled = False
        Else
            cmbMay.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Builds a quoted literal for filter text, doubling apostrophes, so O'Hara becomes 'O''Hara'.
    ''' A blank value gives the bare word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Si la cadena llego vacia regresa NULL
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        ' Duplica los apostrofes que encuentres dentro de la cadena para asi poder insertarlos
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Blank or Nothing becomes DBNull.Value for command parameters; other values are trimmed.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        ' Si la cadena llego vacia regresa NULL
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Returns "" when the connection opens or is already open, otherwise the exception text. Load
    ''' treats any non-empty result as a failure.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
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
        End If
        Return ""
    End Function

    Private Sub ConsultarLocalizacionesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConsultarLocalizacionesToolStripMenuItem.Click
        Dim frmCxp_ConsultarLoc As New frmCxp_ConsultarLoc
        frmCxp_ConsultarLoc.ShowDialog()
        ' A code chosen in the dialog is copied into txtCc, which starts the lookup in
        ' txtCc_TextChanged.
        If modClaveCec = "" Then
            txtCc.Focus()
        Else
            txtCc.Text = modClaveCec
        End If
    End Sub

    Private Sub txtCc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtCc.Text) = 0 Then
                txtCc.Focus()
            Else
                ' Left-pads with zeros, so "5" becomes "005".
                txtCc.Text = StrDup(3 - Len(txtCc.Text), "0") & txtCc.Text
            End If
        End If
    End Sub
    Private Sub txtCc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc.KeyPress
        'Se aplica permitiendo la entrada solo de numeros
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtCc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc.TextChanged
        ' Acts only once the code is complete, that is, when its length reaches MaxLength.
        If Len(txtCc.Text) = txtCc.MaxLength Then
            ' A code above 050 has no position in the vector (Asignar_strCC): it is refused as missing.
            If Val(txtCc.Text) > 50 Then lblCec.Text = "" : Beep() : ErrorProv.SetError(Me.txtCc, "No existe la localizacioón") : Exit Sub
            ' Must run before Leer_CenCosto, which looks up strCc rather than the typed code.
            Asignar_strCC()
            Leer_CenCosto()
            If bolExisteCec = True Then
                ErrorProv.SetError(Me.txtCc, "")
                Procesa_grid()

            Else
                Beep()
                ErrorProv.SetError(Me.txtCc, "No existe la localizacioón")
            End If
        End If
    End Sub

    Dim bolExisteCec As Boolean
    ''' <summary>
    ''' Looks up CntCec by the mapped position, so a typed "012" queries key "062". On a hit it sets
    ''' the name label, the grid caption and bolExisteCec.
    ''' </summary>
    Private Sub Leer_CenCosto()
        Try
            bolExisteCec = False
            lblCec.Text = ""

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCec = "SELECT * FROM CntCec WHERE CntCec_Clave = @Clave"

            cmdCec = New SqlCommand(strCec, cnnBDCnt)
            cmdCec.Parameters.AddWithValue("@Clave", ValorParametro(strCc))
            dapCec.SelectCommand = New SqlCommand(strCec, cnnBDCnt)
            darCec = cmdCec.ExecuteReader

            If darCec.HasRows Then
                If darCec.Read Then
                    Try
                        ' The name is read from the second column. If it cannot be read as text,
                        ' the label stays empty but the department still counts as found.
                        lblCec.Text = darCec.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    grdCuenta.CaptionText = lblCec.Text
                    bolExisteCec = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCec.Dispose()
            dapCec.Dispose()
            If darCec IsNot Nothing Then darCec.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Only in the assigned-only view: reloads all accounts, recomputes aSta and applies the
    ''' current filter again.
    ''' </summary>
    Private Sub Actualizar_Cambios()

        If cmbAsig.SelectedIndex = 1 Then
            Exhibe_grid()
            Calcular_Sta()
            Ejecuta_Proceso()
        End If

    End Sub
    ''' <summary>
    ''' Maps the 3-digit department code to a position in the 100-character vector. "050" maps to
    ''' 100, and codes 000-049 map to 50-99, e.g. "012" becomes "062", position 62. txtCc_TextChanged
    ''' refuses codes above 050, so every code that reaches here is mapped.
    ''' </summary>
    Private Sub Asignar_strCC()

        If txtCc.Text = "050" Then
            strCc = "100"
        Else
            Dim strMod As String
            strMod = Mid(txtCc.Text, 1, 2)
            If strMod = "00" Then
                strCc = "05" & Mid(txtCc.Text, 3, 1)
            ElseIf strMod = "01" Then
                strCc = "06" & Mid(txtCc.Text, 3, 1)
            ElseIf strMod = "02" Then
                strCc = "07" & Mid(txtCc.Text, 3, 1)
            ElseIf strMod = "03" Then
                strCc = "08" & Mid(txtCc.Text, 3, 1)
            ElseIf strMod = "04" Then
                strCc = "09" & Mid(txtCc.Text, 3, 1)
            End If
        End If

    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Resets every filter, including strCc back to "100", and then refilters the loaded rows.
        Inicializar_filtros()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Try
            ' With an empty view the current row index is -1, and the error is shown instead of
            ' closing.
            Asigna_campos()
            Me.Close()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        End Try

    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            mTit = "LOC  " & txtCc.Text & "  " & lblCec.Text.Trim

            ' modDataView hands the currently filtered view to the report form, and modRep selects
            ' the report. The print action is then logged through Registra_seguridad.
            modRep = 41

            modDataView = davCuenta
            Dim frmCxp_ImpReportes As New frmCxp_ImpReportes
            frmCxp_ImpReportes.ShowDialog()
            frmCxp_ImpReportes.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Catálogo de cuentas. Desde Mayores. "
            Registra_seguridad()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltaToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaToolStripButton1.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmCxp_AltaLoc As New frmCxp_AltaLoc
        ' The grid is not reloaded after a location is added.
        frmCxp_AltaLoc.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub
End Class
End Namespace
