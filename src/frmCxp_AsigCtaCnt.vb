' Lets a user attach accounting-catalog accounts to a payables department, detach them, and browse
' the catalog through in-memory filters. The CntCat catalog is loaded from the accounting database
' into davCuenta. It is narrowed by a DataView row filter built from the account, name,
' ledger-group and assigned selectors. A department key typed in txtCc is checked against CxpDep
' and kept in intDep; the assigned-accounts grid shows that department's rows from vwDepCta.
' Clicks on either grid insert, update or delete CxpDepCta rows through SQL built with PreparaStr,
' and each successful change is logged. Connections are opened and disposed inside each call, and
' methods pass results through form fields such as strCtaCnt, strDes, the bolExiste flags and
' bolDatosOk.
Imports System.Data.SqlClient
Namespace TelveNix
Public Class frmCxp_AsigCtaCnt
    Dim claExhibeLogo As claseExhibeLogo = New claseExhibeLogo
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCxp As New SqlConnection
    Dim cnnBDDepCta As New SqlConnection
    Dim cnnBDDep As New SqlConnection
    Dim cnnBDCnt2 As New SqlConnection
    Dim dapCuenta As New SqlDataAdapter
    Dim dasCuenta As New DataSet
    Dim cmdCuenta As New SqlCommand
    Dim strCuenta As String
    Dim davCuenta As New DataView
    Dim datCuenta As New DataTable
    Dim darCuenta As SqlDataReader
    Dim dapDepCta As New SqlDataAdapter
    Dim dasDepCta As New DataSet
    Dim cmdDepCta As New SqlCommand
    Dim darDepCta As SqlDataReader
    Dim strDepCta As String
    Dim davDepCta As New DataView
    Dim datDepCta As New DataTable
    Dim dapNivInf As New SqlDataAdapter
    Dim cmdNivInf As New SqlCommand
    Dim darNivInf As SqlDataReader
    Dim strNivInf As String
    Dim dapDep As New SqlDataAdapter
    Dim dasDep As New DataSet
    Dim cmdDep As New SqlCommand
    Dim darDep As SqlDataReader
    Dim strDep As String
    Dim davDep As New DataView
    Dim datDep As New DataTable
    Dim dapTip As New SqlDataAdapter
    Dim cmdTip As New SqlCommand
    Dim darTip As SqlDataReader
    Dim dasTip As New DataSet
    Dim strTip As String
    Dim dapCec As New SqlDataAdapter
    Dim cmdCec As New SqlCommand
    Dim darCec As SqlDataReader
    Dim davCec As New DataView
    Dim dasCec As New DataSet
    Dim strCec As String
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilCta As String
    Dim strFilBal As String
    Dim strFilRes As String
    Dim strVecCec As String
    Dim strCtaCnt As String
    Dim strFilSta As String
    ''' <summary>
    ''' Position inside the aCec column of the single-character assigned flag read by
    ''' Ejecuta_Proceso; Inicializar_filtros sets it to "100".
    ''' </summary>
    Dim strCc As String
    Dim strDes As String
    Dim strMsg As String
    Dim intI As Integer
    ''' <summary>
    ''' Department key parsed from txtCc, with 0 meaning no valid department; Exhibe_CtasAsig and
    ''' the insert, update and delete statements all use it.
    ''' </summary>
    Dim intDep As Integer
    Dim bolExisteCec As Boolean
    Dim bolExisteDepCta As Boolean
    Dim bolExisteDep As Boolean
    Dim strClave As String
    Dim strCtaContabAnt As String
    Dim strCtaContab As String
    Dim strDescContab As String
    Dim strDesc As String
    ''' <summary>
    ''' True means the chosen account has deeper subaccounts or the check could not run, and either
    ''' way the assignment is refused.
    ''' </summary>
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    ''' <summary>
    ''' Set by Actualiza_datosCxp so callers log a change only when its statement ran without error.
    ''' </summary>
    Dim bolDatosOk As Boolean
    Private Sub frmCxp_AsigCtaCnt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Obtiene logo
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        '
        modClaveCnt = "" 'Para múltiples empresas
        ' Closes the form when the accounting database cannot be opened, since both the catalog
        ' grid and the subaccount check read from it.
        If PruebaConexion_BDCnt() <> "" Then
            MessageBox.Show("Interfase a Contabilidad Inactivada." & vbCr & modstrBDCnt & " sin conexión.", _
            "Consulta no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        ' Resets the selectors and shows department 0's list before the catalog is loaded;
        ' Exhibe_grid then binds the full, unfiltered catalog.
        Inicializar_filtros()
        Exhibe_grid()
        intDep = 0
        Exhibe_CtasAsig()
        Tool_tips()
        modStrSort = ""
        ' When mStaGto is 1 the form only lists accounts flagged as assigned: the assign checkbox
        ' and both selectors are hidden and the selector is fixed at index 1.
        If mStaGto = 1 Then 'cxp
            chkAsi.Visible = False
            cmbAsig.Visible = False
            cmbMay.Visible = False
            cmbAsig.SelectedIndex = 1
            ' Its change handler waits for a department; the assigned flag (strCc) needs none.
            Procesa_grid()
            Me.Text = "Sistema de Cuentas por Pagar - Cuentas contables de gastos asignadas"
        Else
            chkAsi.Visible = True
            cmbAsig.Visible = True
            cmbMay.Visible = True
            cmbAsig.SelectedIndex = 0
            Me.Text = "Sistema de Cuentas por Pagar - Asignar cuentas contables a gastos"
        End If
        '
        If Mid(modVecCxp, 22, 1) = "1" Then
            txtCc.Text = modClaveCec
        End If
        'Forma: tamaño y grid
        Dim cla As claseResizeForm = New claseResizeForm
        cla.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCuenta
        cla.ResizeGrid()
        mGrd = grdDepCta
        cla.ResizeGrid()
        '
        'centra el formulario al centro de la página
        Me.CenterToScreen()
        'logo empresa
        Dim cla2 As New claseLogoSierra()
        cla2.clase_ExhibeLogo()
        Try : Me.PicLogo.Image = cla2.clase_picLogo1c : Catch ex As Exception : End Try
        'ico empresa
        Try : Me.Icon = cla2.clase_icon : Catch ex As Exception : End Try
        '
        txtCc.Focus()
    End Sub
    ''' <summary>
    ''' Each keystroke in the account or name box refilters the catalog already in memory; no
    ''' database call is made.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub
    Private Sub txtCta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCta.TextChanged
        Procesa_grid()
    End Sub
    Private Sub cmbMay_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMay.SelectedIndexChanged
        ' modBalRes carries the ledger-group choice to Ejecuta_Proceso: 1 keeps keys starting with
        ' 1 to 3, 2 keeps those starting with 4 or 5, anything else keeps all.
        modBalRes = cmbMay.SelectedIndex
        Procesa_grid()
    End Sub
    Private Sub cmbAsig_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAsig.SelectedIndexChanged
        ' Without a department key nothing is refiltered; a lone space is cleared so the box is
        ' empty again.
        If txtCc.Text = "" Or txtCc.Text = " " Then
            txtCc.Text = ""
            Exit Sub
        End If
        ' Choosing the assigned view reloads the catalog from the database, picking up changed
        ' flags, before filtering it.
        If cmbAsig.SelectedIndex = 1 Then
            Actualizar_Cambios()
            Exit Sub
        End If
        Procesa_grid()
    End Sub
    Private Sub grdCuenta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCuenta.Click
        Dim bolBan As Boolean = True 'Existe cta contbable en CxpDepCta
        If Me.grdCuenta.CurrentRowIndex = -1 Then Exit Sub
        grdCuenta.Select(grdCuenta.CurrentRowIndex)
        If Not chkAsi.Checked Then Exit Sub
        ' A blank or non-numeric key fails the conversion and becomes 0, which is treated as no
        ' department.
        Try : intDep = txtCc.Text : Catch ex As Exception : intDep = 0 : End Try
        If intDep = 0 Then
            Beep()
            ErrorProv.SetError(txtCc, "No existe el departamento")
            Exit Sub
        End If
        ErrorProv.SetError(txtCc, "")
        ' The row is read from davCuenta, the view the grid is bound to, so the index follows the
        ' current filter and sort.
        strCtaCnt = davCuenta(grdCuenta.CurrentRowIndex)("aCta").ToString.Trim
        strDes = davCuenta(grdCuenta.CurrentRowIndex)("aNom").ToString.Trim
        'Verifica si es último nivel
        Verifica_Cc()
        If bolExisteNivInf Then
            MessageBox.Show("Solo se permiten movimientos a último nivel." & vbCr & "La cuenta " & vbCr & _
            strCtaContab & " " & strDes & vbCr & "tiene subcuentas. ", _
            "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Leer_DepCta chooses between insert and update for the department and account pair, so
        ' clicking an account already assigned refreshes its description instead of adding a
        ' second row.
        Leer_DepCta()
        Select Case bolExisteDepCta
            Case False
                ' With no column list, the values go in table column order: department key,
                ' account, description.
                strDepCta = "INSERT INTO CxpDepCta VALUES (" & PreparaStr(intDep) & "," & PreparaStr(strCtaCnt) & "," & _
                PreparaStr(strDes) & ")"
                dapDepCta.InsertCommand = New SqlCommand(strDepCta, cnnBDCxp)
                strDatos = strDepCta
                Actualiza_datosCxp()
                strMsg = "Dep: " & CStr(intDep) & " " & strCtaCnt & " " & strDes
                strTipo = "A"
                strActividad = "Alta cuenta: " & strMsg
                ' The change is logged only when the statement ran without error.
                If bolDatosOk Then Registra_seguridad()
                Beep()
            Case True
                strDepCta = "UPDATE CxpDepCta SET CxpDepCta_Des = " & PreparaStr(strDes) & _
                " WHERE CxpDepCta_Cve = " & PreparaStr(intDep) & " AND " & _
                "CxpDepCta_Cta = " & PreparaStr(strCtaCnt)
                dapDepCta.UpdateCommand = New SqlCommand(strDepCta, cnnBDCxp)
                strDatos = strDepCta
                Actualiza_datosCxp()
                strMsg = "Dep: " & CStr(intDep) & " " & strCtaCnt & " " & strDes
                strTipo = "M"
                strActividad = "Modificación cuenta: " & strMsg
                If bolDatosOk Then Registra_seguridad()
                Beep()
        End Select
        ' Reloads the assigned-accounts list so it shows the change just made.
        Exhibe_CtasAsig()
    End Sub
    ''' <summary>
    ''' Sets bolExisteNivInf from the account key's length: a 9-character key is refused when any
    ''' 14-character key shares its first 9 characters, a 14-character key likewise against
    ''' 19-character keys, a 19-character key passes, and any other length is refused.
    ''' </summary>
    Private Sub Verifica_Cc()
        strCtaContab = strCtaCnt
        ' An empty key leaves bolExisteNivInf with whatever value it had before.
        If Len(strCtaContab) = 0 Then
            Exit Sub
        End If
        ' Starts as true so lengths reaching Case Else are refused.
        bolExisteNivInf = True
        Select Case Len(strCtaContab)
            Case 9
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & _
                " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                Leer_NivelInf()
                Exit Sub
            Case 14
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & _
                " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                Leer_NivelInf()
                Exit Sub
            ' A 19-character key falls through to the line after the Select and passes.
            Case 19
            Case Else
                Exit Sub
        End Select
        bolExisteNivInf = False
    End Sub
    ''' <summary>
    ''' Runs strNivInf and sets bolExisteNivInf when any row comes back; a query error also sets it,
    ''' so a failed check blocks the assignment instead of allowing it.
    ''' </summary>
    Private Sub Leer_NivelInf()
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)
            darNivInf = cmdNivInf.ExecuteReader
            If darNivInf.HasRows = True Then
                bolExisteNivInf = True
            End If
        Catch ex As Exception
            bolExisteNivInf = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' With chkBor checked, clicking an assigned account deletes that department and account pair
    ''' from CxpDepCta; the department key is parsed from txtCc as in grdCuenta_Click.
    ''' </summary>
    Private Sub grdDepCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDepCta.Click
        If Me.grdDepCta.CurrentRowIndex = -1 Then Exit Sub
        grdDepCta.Select(grdDepCta.CurrentRowIndex)
        If Not chkBor.Checked Then Exit Sub
        Try : intDep = txtCc.Text : Catch ex As Exception : intDep = 0 : End Try
        If intDep = 0 Then
            Beep()
            ErrorProv.SetError(txtCc, "No existe el departamento")
            Exit Sub
        End If
        ErrorProv.SetError(txtCc, "")
        ' Account and description come from davDepCta, the view bound to this grid, at the clicked
        ' row.
        strCtaCnt = davDepCta(grdDepCta.CurrentRowIndex)("aCta").ToString.Trim
        strDes = davDepCta(grdDepCta.CurrentRowIndex)("aDes").ToString.Trim
        strDepCta = "DELETE CxpDepCta " & " WHERE CxpDepCta_Cve = " & PreparaStr(intDep) & " AND " & _
        "CxpDepCta_Cta = " & PreparaStr(strCtaCnt)
        dapDepCta.DeleteCommand = New SqlCommand(strDepCta, cnnBDCxp)
        strDatos = strDepCta
        Actualiza_datosCxp()
        strMsg = "Dep: " & CStr(intDep) & " " & strCtaCnt & " " & strDes
        strTipo = "B"
        strActividad = "Baja cuenta: " & strMsg
        If bolDatosOk Then Registra_seguridad()
        Beep()
        Exhibe_CtasAsig()
    End Sub
    ''' <summary>
    ''' Executes the statement in strDatos against the payables database and reports the outcome
    ''' through bolDatosOk; errors are shown in a message box, not rethrown.
    ''' </summary>
    Private Sub Actualiza_datosCxp()
        Try
            ' The connection string is set on every call because the Finally block disposed this
            ' shared connection the previous time.
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCxp)
            cmdDatos.ExecuteNonQuery()
            bolDatosOk = True
        Catch ex As Exception
            bolDatosOk = False
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub
    Private Sub Procesa_grid()
        ' Under Mono a read-only DataGrid whose bound list turns from empty to filled can no longer
        ' move its current row: the grid lets go of the view while the filter changes.
        grdCuenta.DataSource = Nothing
        Ejecuta_Proceso()
        ' When the filter leaves no rows the grid stays unbound and shows nothing until a later
        ' filter matches.
        If davCuenta.Count > 0 Then grdCuenta.DataSource = davCuenta
    End Sub
    ''' <summary>
    ''' Builds davCuenta.RowFilter by joining with AND only the active parts: account prefix, name
    ''' prefix, ledger group by the key's first character (aRub), and assigned flag. Example: empty
    ''' text boxes, modBalRes 2 and cmbAsig 1 give (aRub = '4' OR aRub = '5') AND
    ''' (SUBSTRING(aCec,100,1) = '1'). The same string is copied to modStrFiltro.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        ' In a DataView filter '*' is the LIKE wildcard, so these match keys and names that begin
        ' with the typed text after Escapa_like processes it.
        strFilCta = "(aCta LIKE " & PreparaStr(Escapa_like(txtCta.Text) & "*") & ")"
        strFilNombre = "(aNom LIKE " & PreparaStr(Escapa_like(txtNombre.Text) & "*") & ")"
        strFilBal = "(aRub = '1' OR aRub = '2' OR aRub = '3')"
        strFilRes = "(aRub = '4' OR aRub = '5')"
        Select Case cmbAsig.SelectedIndex
            Case 1 'Asignados
                ' The assigned state is the single character at 1-based position strCc of aCec,
                ' compared with '1' for assigned and '0' for not assigned.
                strFilSta = "(SUBSTRING(aCec," & strCc & ",1) = " & PreparaStr(1) & ")"
            Case 2 ' No Asignados
                strFilSta = "(SUBSTRING(aCec," & strCc & ",1) = " & PreparaStr(0) & ")"
        End Select
        strFiltro = ""
        '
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
        Select Case Val(modBalRes)
            Case 1 'Balance
                If strFiltro = "" Then
                    strFiltro = strFilBal
                Else
                    strFiltro = strFiltro & " AND " & strFilBal
                End If
            Case 2 'Estado de resultados
                If strFiltro = "" Then
                    strFiltro = strFilRes
                Else
                    strFiltro = strFiltro & " AND " & strFilRes
                End If
        End Select
        ' Index 0 means all accounts, so no status clause is added and strFilSta is not rebuilt.
        If cmbAsig.SelectedIndex <> 0 Then
            If strFiltro = "" Then
                strFiltro = strFilSta
            Else
                strFiltro = strFiltro & " AND " & strFilSta
            End If
        End If
        '
        davCuenta.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub
    Private Sub Inactivar_campos()
        grdCuenta.Enabled = False
        NuevoToolStripButton.Enabled = False
    End Sub
    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdCuenta, "Doble click en registro para insertar" & vbCr & "Click en columna para ordenar")
    End Sub
    ''' <summary>
    ''' Loads the whole CntCat catalog and binds its default view. Replacing davCuenta this way
    ''' drops any RowFilter set earlier, so callers needing a filter apply it afterwards, as
    ''' Actualizar_Cambios does.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            'cadena de comando
            strCuenta = "SELECT CntCat_Clave AS aCta, CntCat_Nombre AS aNom, CntCat_Cen AS aCec, " & _
            "LEFT(CntCat_Clave, 1) AS aRub FROM CntCat"
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            dasCuenta = New DataSet
            dapCuenta.Fill(dasCuenta, "grdCuenta")
            datCuenta = dasCuenta.Tables("grdCuenta")
            If Not dasCuenta Is Nothing Then
                davCuenta = New DataView
                davCuenta = dasCuenta.Tables("grdCuenta").DefaultView()
                grdCuenta.DataSource = davCuenta
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCuenta.Dispose()
            dasCuenta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' Counted right after loading and before any filter is applied.
        lblTot1.Text = davCuenta.Count.ToString
    End Sub
    ''' <summary>
    ''' Fills the assigned-accounts grid from vwDepCta for the department in intDep, sorted by
    ''' account; the cnnBDCnt field is reused here with the payables connection string.
    ''' </summary>
    Private Sub Exhibe_CtasAsig()
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCxp
            cnnBDCnt.Open()
            'cadena de comando
            strDepCta = "SELECT * FROM vwDepCta WHERE aCve = " & PreparaStr(intDep) & " ORDER BY aCta"
            dapDepCta.SelectCommand = New SqlCommand(strDepCta, cnnBDCnt)
            dasDepCta = New DataSet
            dapDepCta.Fill(dasDepCta, "grdDepCta")
            datDepCta = dasDepCta.Tables("grdDepCta")
            If Not dasDepCta Is Nothing Then
                davDepCta = New DataView
                davDepCta = dasDepCta.Tables("grdDepCta").DefaultView()
                grdDepCta.DataSource = davDepCta
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDepCta.Dispose()
            dasDepCta.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
        ' When loading fails, the previous view and so the previous count remain.
        lblTot2.Text = davDepCta.Count.ToString
    End Sub
    ''' <summary>
    ''' Looks up intDep in CxpDep; bolExisteDep becomes true only when a row is read, and lblCec
    ''' gets that row's second column, or blank when it cannot be read as a string.
    ''' </summary>
    Private Sub Leer_Dep()
        Try
            bolExisteDep = False
            cnnBDDep.ConnectionString = modstrcnnBDCxp
            cnnBDDep.Open()
            strDep = "SELECT * FROM CxpDep WHERE CxpDep_Cve = " & PreparaStr(intDep)
            cmdDep = New SqlCommand(strDep, cnnBDDep)
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDDep)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows Then
                If darDep.Read Then
                    Try : lblCec.Text = darDep.GetString(1).Trim : Catch ex As Exception : lblCec.Text = "" : End Try
                    bolExisteDep = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            If darDep IsNot Nothing Then darDep.Close()
            cnnBDDep.Close()
            cnnBDDep.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sets bolExisteDepCta when CxpDepCta already holds the pair intDep and strCtaCnt; an error
    ''' shows a message and leaves it false, which makes the caller attempt an insert.
    ''' </summary>
    Private Sub Leer_DepCta()
        Try
            bolExisteDepCta = False
            cnnBDDepCta.ConnectionString = modstrcnnBDCxp
            cnnBDDepCta.Open()
            strDepCta = "SELECT * FROM CxpDepCta WHERE CxpDepCta_Cve = " & PreparaStr(intDep) & " AND " & _
            "CxpDepCta_Cta = " & PreparaStr(strCtaCnt)
            cmdDepCta = New SqlCommand(strDepCta, cnnBDDepCta)
            dapDepCta.SelectCommand = New SqlCommand(strDepCta, cnnBDDepCta)
            darDepCta = cmdDepCta.ExecuteReader
            If darDepCta.HasRows Then
                If darDepCta.Read Then
                    bolExisteDepCta = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDepCta.Dispose()
            dapDepCta.Dispose()
            If darDepCta IsNot Nothing Then darDepCta.Close()
            cnnBDDepCta.Close()
            cnnBDDepCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Resets every filter control and sets the department back to 0. Setting the combo indices
    ''' raises their change handlers; because txtCc is emptied first, the cmbAsig handler returns
    ''' without refiltering.
    ''' </summary>
    Private Sub Inicializar_filtros()
        strCc = "100"
        txtCc.Text = ""
        lblCec.Text = ""
        txtCta.Text = ""
        txtNombre.Text = ""
        cmbMay.SelectedIndex = 0
        cmbAsig.SelectedIndex = 0
        chkAsi.Checked = False
        chkBor.Checked = False
        ErrorProv.SetError(txtCc, "")
        grdDepCta.CaptionText = "CUENTAS  ASIGNADAS"
        If mGto = 1 Then
            cmbMay.Enabled = False
        Else
            cmbMay.Enabled = True
        End If
        intDep = 0
        Exhibe_CtasAsig()
    End Sub
    ''' <summary>
    ''' Turns a value into a quoted SQL literal for the statements built in this form: blank or
    ''' all-space input gives the bare word NULL, single quotes are doubled, and surrounding spaces
    ''' are trimmed. Example: " ab'c " becomes 'ab''c'. Integers are converted to text on the way
    ''' in, so 0 becomes '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
    ''' <summary>
    ''' Returns an empty string when the accounting connection is already open or opens without
    ''' error, otherwise the error text. Load treats any non-empty result as no connection. A
    ''' successful test still closes and disposes the connection in Finally.
    ''' </summary>
    Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", _
    Optional ByVal Password As String = "", _
    Optional ByVal DataSource As String = "") As String
        If cnnBDCnt.State = ConnectionState.Open Then
        Else
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                'Conexión abierta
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
    ''' <summary>
    ''' Enter or Down arrow confirms a key shorter than the field's maximum; a key of full length is
    ''' already handled by txtCc_TextChanged.
    ''' </summary>
    Private Sub txtCc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCc.Text) = 0 Then
                txtCc.Focus()
                Exit Sub
            End If
            Proceso_cc()
        End If
    End Sub
    ''' <summary>
    ''' Checks the typed department and, when it exists, puts its number and name in the grid
    ''' caption and loads its assigned accounts. An unknown key only flags the field and keeps the
    ''' previous list, though intDep already holds the new value.
    ''' </summary>
    Private Sub Proceso_cc()
        Try : intDep = txtCc.Text : Catch ex As Exception : intDep = 0 : End Try
        Leer_Dep()
        If bolExisteDep = False Then
            Beep()
            ErrorProv.SetError(txtCc, "No existe el departamento")
            Exit Sub
        Else
            ErrorProv.SetError(txtCc, "")
            grdDepCta.CaptionText = "DEPARTAMENTO: " & CStr(intDep) & "  " & lblCec.Text.Trim
            Exhibe_CtasAsig()
        End If
    End Sub
    ''' <summary>
    ''' Allows only digits and control keys such as Backspace; Enter, Tab and Escape are marked
    ''' handled so they insert nothing, and Enter is left to KeyDown.
    ''' </summary>
    Private Sub txtCc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Runs the same lookup as Proceso_cc as soon as the key reaches MaxLength; shorter text only
    ''' keeps the focus here.
    ''' </summary>
    Private Sub txtCc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc.TextChanged
        If Len(txtCc.Text) = txtCc.MaxLength Then
            Try : intDep = txtCc.Text : Catch ex As Exception : intDep = 0 : End Try
            Leer_Dep()
            If bolExisteDep = False Then
                Beep()
                ErrorProv.SetError(txtCc, "No existe el departamento")
                Exit Sub
            Else
                ErrorProv.SetError(txtCc, "")
                grdDepCta.CaptionText = "DEPARTAMENTO: " & CStr(intDep) & "  " & lblCec.Text.Trim
                Exhibe_CtasAsig()
            End If
        Else
            txtCc.Focus()
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Reloads the catalog and filters it without going through Procesa_grid, so the grid stays
    ''' bound to the new view even when no row matches.
    ''' </summary>
    Private Sub Actualizar_Cambios()
        If cmbAsig.SelectedIndex = 1 Then
            Exhibe_grid()
            Ejecuta_Proceso()
        End If
    End Sub
    ''' <summary>
    ''' Resets the filters and then applies them, because the cmbAsig handler skipped filtering
    ''' while txtCc was empty.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_filtros()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub AltaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Character 26 of modVecCxp chooses which entry form opens.
        If Mid(modVecCxp, 26, 1) = "1" Then 'Alta departamentos
            Dim frm As New frmCxp_AltaDep
            frm.ShowDialog()
        Else
            Dim frm As New frmCxp_AltaLoc
            frm.ShowDialog()
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ConsultarLocalizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarLocalizacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm4 As New frmCxp_ConsultarDep()
        frm4.ShowDialog()
        Cursor.Current = Cursors.Default
        ' A department picked in the lookup form comes back in mintDep. Setting txtCc may already
        ' run the lookup through TextChanged, and Proceso_cc then runs it for keys of any length.
        If mintDep > 0 Then
            txtCc.Text = mintDep
            Proceso_cc()
        End If
    End Sub

End Class
End Namespace
