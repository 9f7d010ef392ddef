' Lets the user browse accounts-payable documents with their payments, balances and overdue days,
' narrow them with filters, return one document to the calling form, or send the list to a report.
' Load sets the filter controls, loads every document with SQL-computed balances, and recalculates
' right away when a supplier key arrives in modClavePrv. Calcular queries vwDoc for the date range
' and optional supplier, recomputes each row through Calcular_Saldo and Calcular_DebHab, and then
' Procesa_grid applies an in-memory RowFilter built by Ejecuta_Proceso and totals the visible
' rows. The methods share the davDoc view, the dasDoc table, strFilFecha and the cnnBDCxp
' connection, and bLoad keeps the change handlers quiet while controls are being set. Picking a
' row writes modClaveDoc, modClaveNum and modDecPagos and closes the form.
Imports System.Data.SqlClient

Namespace TelveNix
Public Class frmCxp_ConsultarDocs
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Shared by Exhibe_grid, Exhibe_grid2, Calcular_Saldo, Calcular_DebHab and the test routines;
    ''' it is closed at the end of the method that opened it. Calcular_DebHab runs on the connection
    ''' Calcular_Saldo has already opened.
    ''' </summary>
    Dim cnnBDCxp As New SqlConnection()  ' Conexion con la BDCxp
    ''' <summary>
    ''' Used only by Limite_Fechas, so the date-limit lookup opens and closes its own connection.
    ''' </summary>
    Dim cnnBDCxpFec As New SqlConnection()  ' Conexion con la BDCxp
    Dim cnnBDOpePrv As New SqlConnection()  ' Conexión con la BDOpePrv

    ''' <summary>
    ''' davDoc is the DefaultView of tabDoc and is bound to grdDoc; filtering and sorting happen on
    ''' this view in memory, while datDoc is the same table and is used by Compute for aging sums.
    ''' </summary>
    Dim dapDoc As New SqlDataAdapter()
    Dim dasDoc As New DataSet()
    Dim cmdDoc As New SqlCommand()
    Dim strDoc As String
    Dim davDoc As New DataView()
    Dim datDoc As New DataTable()

    Dim dapPrv As New SqlDataAdapter()
    Dim cmdPrv As New SqlCommand()
    Dim darPrv As SqlDataReader
    Dim dasPrv As New DataSet()
    Dim strPrv As String

    Dim dapFec As New SqlDataAdapter()
    Dim dasFec As New DataSet()
    Dim cmdFec As New SqlCommand()
    Dim strFec As String
    Dim davFec As New DataView()
    Dim datFec As New DataTable()

    ''' <summary>
    ''' Calcular_DebHab refills tabCdx with a single summary row for each document; the Prueba
    ''' routines load the whole vwCdx into davCdx.
    ''' </summary>
    Dim davCdx As New DataView()
    Dim dapCdx As New SqlDataAdapter()
    Dim dasCdx As New DataSet()
    Dim datCdx As New DataTable()
    Dim strCdx As String

    ''' <summary>
    ''' Actualiza_datosCxp runs whatever SQL text is in strDatos on cnnBDCxp.
    ''' </summary>
    Dim strDatos As String  ' Cadena de inserción
    Dim cmdDatos As New SqlCommand  ' Comando a ejecutar

    Dim claRegSeg As New claseRegistraSeguridad

    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilPrv As String
    Dim strFilSal As String
    Dim strClave As String
    Dim strNomPrv As String
    Dim strFilFecha As String
    Dim strMsg As String
    Dim strFilSta As String

    ''' <summary>
    ''' In Calcular_Saldo, decAbo carries the document amount (aImp), decCar the summed cardex
    ''' debits, and decSal the amount minus those debits.
    ''' </summary>
    Dim decCar As Decimal  ' Cargos
    Dim decAbo As Decimal  ' Abonos
    Dim decSal As Decimal  ' Saldo
    Dim decLim As Decimal  ' Limite de credito
    Dim decDis As Decimal  ' Disponible

    ''' <summary>
    ''' Running sums for Exhibe_Totales; decAntSal holds one aging bucket sum while the report is
    ''' being prepared.
    ''' </summary>
    Dim decTotDeb As Decimal
    Dim decTotHab As Decimal
    Dim decTotSal As Decimal
    Dim decAntSal As Decimal

    ''' <summary>
    ''' The counters are shared across methods. intI drives the loops in Calcular_Saldo,
    ''' Exhibe_Totales and the aging pass, and none of those loops calls another method that uses
    ''' intI.
    ''' </summary>
    Dim intDias As Integer
    Dim intI As Integer
    Dim intMax As Integer
    Dim intJ As Integer
    Dim intK As Integer

    ''' <summary>
    ''' Set by Leer_Prv; it stays False when the lookup fails or finds no row.
    ''' </summary>
    Dim bolExistePrv As Boolean
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strSta As String

    Dim strCveDoc As String
    Dim strCveCdx As String
    Dim strClavePrv As String
    Dim strClaveDoc As String

    Dim datFecVen As Date
    Dim datToday As Date

    ''' <summary>
    ''' dr1 is the tabDoc row being recalculated and dr2 the cardex summary row for it.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    ''' <summary>
    ''' Starts True so change events raised while the form is built and its filters are set do
    ''' nothing; Load clears it once Inicializar_filtros has finished.
    ''' </summary>
    Dim bLoad As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmCxp_ConsultarDocs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Cleared so that a caller sees an empty document key unless Asigna_campos runs before the
        ' form closes.
        modClaveDoc = ""
        bLoad = True
        Inicializar_filtros()
        bLoad = False

        ' Loads the full document set, ignoring date range and supplier, so the grid has rows
        ' before any filter is chosen.
        Exhibe_grid2()
        Tool_tips()

        modStrSort = ""
        txtNombre.Focus()

        ' When modStaRep is 1 the Insert button stays off; a double-click on the grid still calls
        ' Asigna_campos.
        If modStaRep = 1 Then
            InsertarToolStripButton.Enabled = False
        End If
        NuevoToolStripButton.Enabled = True
        ImprimirToolStripButton.Enabled = True

        ' These controls stay disabled until Calcular runs and enables them. txtPrv is left on so
        ' that entering a supplier can start the first calculation.
        cmbRep.Enabled = False
        chkVen.Enabled = False
        fraDiasRot.Enabled = False
        txtPrv.Enabled = True
        fraFec.Enabled = False
        txtNombre.Enabled = False

        ' A nonzero supplier key from the caller is placed in txtPrv. If it fills
        ' txtPrv.MaxLength, the TextChanged handler already runs Leer_Prv, Exhibe_grid2 and
        ' Calcular before the explicit Calcular here.
        If Val(modClavePrv) <> 0 Then
            txtPrv.Text = modClavePrv
            Calcular()
        Else
            Exhibe_Totales()
        End If

        ' Mid is 1-based, so this reads the 30th character of modVecCxp. When it is "1" the Filter
        ' button is shown and the text, date, check and amount handlers skip their automatic
        ' Procesa_grid, so filtering happens only on click.
        If Mid(modVecCxp, 30, 1) <> "1" Then
            FiltrarToolStripButton1.Visible = False
        Else
            FiltrarToolStripButton1.Visible = True
        End If

        '-- 02/Sep/06
        'Carga el tamaño original de la pantalla
        Dim resize As New claseResizeForm()
        resize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdDoc
        resize.ResizeGrid()

        Me.CenterToScreen()

        ' This second logo replaces the image set at the start of Load. If either assignment
        ' fails, the earlier image or the default icon stays.
        Dim muestraLogo As New claseLogoSierra
        muestraLogo.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = muestraLogo.clase_picLogo1c
        Catch Exc As System.Exception
        End Try
        Try
            Me.Icon = muestraLogo.clase_icon
        Catch Exc As System.Exception
        End Try

        txtNombre.Focus()
        '-- 02/Sep/06

    End Sub

    ''' <summary>
    ''' Reloads documents from the database for the chosen dates and supplier, recalculates
    ''' balances, applies the filters, and then enables every filter control.
    ''' </summary>
    Private Sub Calcular()

        Cursor.Current = Cursors.WaitCursor
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' Kept in a field because Calcular_DebHab appends it to the cardex query, so the debit
        ' sums cover only movements inside the same yyyyMMdd date range.
        strFilFecha = "(aFec >= " & PreparaStr(strFecha1) & " AND " & "aFec <= " & PreparaStr(strFecha2) & ")"
        If txtPrv.Text = "" Then
            strDoc = "SELECT * FROM vwDoc " & "WHERE " & strFilFecha & " ORDER BY aFec"
        Else
            ' The supplier restriction is applied in SQL here and again as aPrv in the DataView
            ' filter by Ejecuta_Proceso.
            strDoc = "SELECT * FROM vwDoc WHERE aPrv = " & PreparaStr(txtPrv.Text) & " AND " & strFilFecha & " ORDER BY aFec"
        End If

        ' The order matters. Exhibe_grid replaces davDoc with fresh rows, Calcular_Saldo writes
        ' aAbo, aSal, aSta and aDia into them, and only then can Ejecuta_Proceso filter on aSal
        ' and aSta. Calcular_Saldo also has to run before Procesa_grid, because Ejecuta_Proceso
        ' rewrites strFilFecha in a short-date format.
        Exhibe_grid()

        Calcular_Saldo()

        Exhibe_Totales()

        Procesa_grid()

        NuevoToolStripButton.Enabled = True
        If modStaRep = 1 Then   'Seleccion
            InsertarToolStripButton.Enabled = False
        Else
            InsertarToolStripButton.Enabled = True
        End If
        ImprimirToolStripButton.Enabled = True
        ' The Calculate button is turned off once results are current; dates, name and supplier
        ' changes refresh on their own.
        CalcularToolStripButton1.Enabled = False
        cmbRep.Enabled = True
        chkVen.Enabled = True
        fraDiasRot.Enabled = True
        txtPrv.Enabled = True
        fraFec.Enabled = True
        txtNombre.Enabled = True
        davDoc.Sort = "aFec"

        txtNombre.Focus()

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' cmbSigno index 0 means no balance comparison. Otherwise the amount is reformatted, for
    ''' example "1500" becomes "1,500.00", and the grid is refiltered unless filtering waits for the
    ''' Filter button.
    ''' </summary>
    Private Sub txtImp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImp.LostFocus

        If IsNumeric(txtImp.Text) AndAlso cmbSigno.SelectedIndex <> 0 Then
            txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")
            If Mid(modVecCxp, 30, 1) <> "1" Then
                Procesa_grid()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter and Down arrow do the same reformat and refilter as leaving the field.
    ''' </summary>
    Private Sub txtImp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If IsNumeric(txtImp.Text) AndAlso cmbSigno.SelectedIndex <> 0 Then
                txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")
                If Mid(modVecCxp, 30, 1) <> "1" Then
                    Procesa_grid()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter, Tab and Esc are swallowed. Only digits, control keys, "." and "-" reach the box, so a
    ''' typed amount never contains a thousands separator.
    ''' </summary>
    Private Sub txtImp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp.KeyPress

        If e.KeyChar = ChrW(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or
                                            e.KeyChar = "." Or e.KeyChar = "-" Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The supplier is looked up only when the key reaches txtPrv.MaxLength, which is what the zero
    ''' padding in txtPrv_KeyDown produces. A missing supplier sets the error marker and keeps focus
    ''' in the box.
    ''' </summary>
    Private Sub txtPrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged

        If Len(txtPrv.Text) = txtPrv.MaxLength Then
            If Not bLoad Then
                Leer_Prv()
                If bolExistePrv Then
                    ErrorProv.SetError(txtPrv, "")
                    ' Exhibe_grid2 reloads all documents, and Calcular then replaces davDoc with
                    ' this supplier's rows from vwDoc.
                    Exhibe_grid2()
                    Calcular()
                    txtNombre.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtPrv, "No existe el proveedor")
                    txtPrv.Focus()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enter or Down pads the key on the left with zeros to five characters, for example "42"
    ''' becomes "00042". The new text fires TextChanged, which then looks up the supplier.
    ''' </summary>
    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPrv.Text) Then
                txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") & txtPrv.Text
            Else
                txtPrv.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only digits and control keys are accepted; Enter, Tab and Esc are swallowed.
    ''' </summary>
    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress

        If e.KeyChar = ChrW(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The lookup dialog returns its choice through modClavePrv. Assigning it to txtPrv triggers
    ''' the TextChanged lookup, and an empty choice sends focus back to the box.
    ''' </summary>
    Private Sub mniConPrv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniConPrv.Click

        Dim formConPrv As New frmCxp_ConsultaProveedores
        formConPrv.ShowDialog()
        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = modClavePrv
        End If
    End Sub

    Private Sub dtpFechas_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged, dtpFechaFin.ValueChanged

        ' Changing either date reloads the range from the database through Calcular.
        If Not bLoad Then
            Calcular()
            If Mid(modVecCxp, 30, 1) <> "1" Then
                Procesa_grid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every keystroke reruns Calcular against the database. The name itself is matched in memory
    ''' by the aNom LIKE filter built in Ejecuta_Proceso.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

        If Not bLoad Then
            Calcular()
            If Mid(modVecCxp, 30, 1) <> "1" Then
                Procesa_grid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refilters only when a comparison operator other than index 0 is chosen and an amount has
    ''' been typed.
    ''' </summary>
    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSigno.SelectedIndexChanged

        If Not bLoad Then
            If cmbSigno.SelectedIndex <> 0 Then
                If Len(txtImp.Text) <> 0 Then
                    If Mid(modVecCxp, 30, 1) <> "1" Then
                        Procesa_grid()
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The overdue filter uses aSta, which Calcular_Saldo sets to 1 for rows with a positive
    ''' balance past their due date.
    ''' </summary>
    Private Sub chkVen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVen.CheckedChanged

        If Not bLoad Then
            If Mid(modVecCxp, 30, 1) <> "1" Then
                Procesa_grid()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Index 0 is subtotal by date, 1 by supplier (with order options and the aging frame), 2 by
    ''' type, and 3 is the plain total, the only one whose column headers sort. chkAnt is cleared
    ''' whenever its frame is hidden.
    ''' </summary>
    Private Sub cmbRep_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRep.SelectedIndexChanged

        Select Case cmbRep.SelectedIndex
            Case 0
                grdDoc.AllowSorting = False
                grdDoc.TableStyles.Item(0).AllowSorting = False
                gbOrd.Visible = False
                chkAnt.Checked = False
                fraAnt.Visible = False
            Case 1
                grdDoc.AllowSorting = False
                grdDoc.TableStyles.Item(0).AllowSorting = False
                gbOrd.Visible = True
                fraAnt.Visible = True
            Case 2
                grdDoc.AllowSorting = False
                grdDoc.TableStyles.Item(0).AllowSorting = False
                gbOrd.Visible = True
                chkAnt.Checked = False
                fraAnt.Visible = False
            Case 3
                grdDoc.AllowSorting = True
                grdDoc.TableStyles.Item(0).AllowSorting = True
                gbOrd.Visible = False
                chkAnt.Checked = False
                fraAnt.Visible = False
        End Select
    End Sub


    ''' <summary>
    ''' Highlights the whole current row on a click or a cell move; -1 means the grid has no current
    ''' row.
    ''' </summary>
    Private Sub grdDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.Click, grdDoc.CurrentCellChanged

        If grdDoc.CurrentRowIndex <> -1 Then
            grdDoc.Select(grdDoc.CurrentRowIndex())
        End If
    End Sub

    ''' <summary>
    ''' Double-click returns the current document to the caller and closes the form.
    ''' </summary>
    Private Sub grdDoc_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick

        If grdDoc.CurrentRowIndex <> -1 Then
            Asigna_campos()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes payments and status for each loaded row. Example: aImp 1,000.00 with cardex
    ''' debits of 250.00 gives aAbo 250.00 and aSal 750.00; if aVen was 10 days ago, aSta becomes 1
    ''' and aDia 10. Rows are fetched from tabDoc by index while the loop runs to davDoc.Count. The
    ''' two line up because Exhibe_grid has just created a fresh view with no filter or sort.
    ''' </summary>
    Private Sub Calcular_Saldo()

        ' Abre la base de datos
        cnnBDCxp.ConnectionString = modstrcnnBDCxp
        ' The connection stays open for the whole loop because Calcular_DebHab runs one query per
        ' row on it.
        cnnBDCxp.Open()
        intMax = davDoc.Count
        ' One progress step per row, with the maximum taken from intMax.
        Parametros_ProgressBar()
        ' Rescata los campos necesarios llenando la tabla de parametros
        For intI = 0 To davDoc.Count() - 1
            PBar1.PerformStep()
            grdDoc.UnSelect(intI)
            Try
                dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                ' These fields are the inputs Calcular_DebHab reads. A missing aPrv or aDoc
                ' becomes empty, and PreparaStr turns that into NULL in the cardex query.
                strClave = dr1.Item("aCve")
                Try
                    strClavePrv = dr1.Item("aPrv")
                Catch Exc As Exception
                    strClavePrv = ""
                End Try
                Try
                    strClaveDoc = dr1.Item("aDoc")
                Catch Exc As Exception
                    strClaveDoc = ""
                End Try
                ' A null aImp or aVen throws into the outer Catch, which skips the row and leaves
                ' its aAbo, aSal, aSta and aDia as loaded.
                decAbo = dr1.Item("aImp")
                datFecVen = dr1.Item("aVen")

                Calcular_DebHab()
                ' If there is no summary table, dr2 is Nothing and reading it throws. A SUM over
                ' no movements returns NULL, which cannot become a Decimal. Both cases leave
                ' decCar at 0.
                Try
                    dr2 = dasCdx.Tables("tabCdx").Rows(0)
                Catch Exc As Exception
                    dr2 = Nothing
                End Try
                Try
                    decCar = dr2.Item("aDeb")
                Catch Exc As Exception
                    decCar = 0
                End Try
                decSal = decAbo - decCar
            Catch Exc As Exception
                Continue For
            End Try
            dr1.Item("aAbo") = decCar
            dr1.Item("aSal") = decSal
            ' Only a positive balance can be overdue. Zero or negative balances, and due dates of
            ' today or later, get aSta 0 and aDia 0.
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

        PBar1.Visible = False
        cnnBDCxp.Close()
        cnnBDCxp.Dispose()
    End Sub

    Private Sub Calcular_DebHab()

        Try
            strCdx = "SELECT SUM(aDeb) AS aDeb, SUM(aHab) AS aHab FROM vwCdx WHERE aPrv = " & PreparaStr(strClavePrv) & " AND aDoc = " &
                        PreparaStr(strClaveDoc) & " AND aCve = @Cve AND " & strFilFecha
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCxp)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())
        Finally
            ' The DataSet's tables can still be read after Dispose, and Calcular_Saldo reads
            ' tabCdx from it once this method returns.
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Exhibe_Totales walks the view through the grid's current row, so the grid is rebound before
    ''' totals are taken. When the view is empty it is left unbound, and the totals loop does not
    ''' run.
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
    ''' Builds the DataView filter by joining with AND the name, supplier, balance, date and overdue
    ''' parts that apply. Example: name "PAPEL", supplier "00042" and balance above "1,500.00" give
    ''' (aNom LIKE '*PAPEL*') AND (aPrv = '00042') AND (aSal &gt;'1500.00') AND the date range.
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        ' Escapa_like handles the text first, then apostrophes are doubled. The asterisks on both
        ' sides make this a contains match.
        strFilNombre = "(aNom LIKE '*" & Replace(Escapa_like(txtNombre.Text), "'", "''") & "*')"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' This version uses short date strings for the DataView. It overwrites the field that also
        ' holds the yyyyMMdd SQL version, so Calcular rebuilds that version before each database
        ' reload.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) &
                        " AND " & "aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        strFilPrv = "(aPrv = " & PreparaStr(txtPrv.Text.Trim()) & ")"
        ' PreparaStr(1) yields '1', which matches the overdue status that Calcular_Saldo writes.
        strFilSta = "(aSta = " & PreparaStr(1) & ")"

        strFilSal = ""
        If cmbSigno.SelectedIndex <> 0 Then
            If IsNumeric(txtImp.Text) Then
                strFilSal = "(aSal " & cmbSigno.Text & PreparaStr(CDec(txtImp.Text)) & ")"
            End If
        End If

        strFiltro = ""

        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        ' An empty key, or one that is all zeros, adds no supplier condition.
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

        ' The date range is always part of the filter.
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If

        If chkVen.Checked Then
            If strFiltro = "" Then
                strFiltro = strFilSta
            Else
                strFiltro = strFiltro & " AND " & strFilSta
            End If
        End If

        davDoc.RowFilter = strFiltro
        ' The same filter text is also stored in modStrFiltro.
        modStrFiltro = strFiltro
        If IsNumeric(txtImp.Text) Then
            txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00")
        End If
    End Sub

    Private Sub Inactivar_campos()

        grdDoc.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
    End Sub

    ''' <summary>
    ''' CurrentRowIndex indexes davDoc, which is the same filtered and sorted view bound to the
    ''' grid, so the values come from the row the user sees.
    ''' </summary>
    Private Sub Asigna_campos()

        modClaveDoc = davDoc(grdDoc.CurrentRowIndex)("aDoc").ToString.Trim
        modClaveNum = davDoc(grdDoc.CurrentRowIndex)("aNum").ToString.Trim
        ' aAbo holds the cardex debit sum, from Exhibe_grid2 or from Calcular_Saldo.
        modDecPagos = CDec(davDoc(grdDoc.CurrentRowIndex)("aAbo").ToString.Trim)
    End Sub

    Private Sub Tool_tips()

        ToolTip1.SetToolTip(grdDoc, "Doble click en registro para insertar" & Chr(13) &
                                    "Click en columna para ordenar" & Chr(13) &
                                    "Aplica sólo en opción Total.")
    End Sub

    ''' <summary>
    ''' Looks up the key in txtPrv on the OpePrv table with its own connection. On a match it sets
    ''' bolExistePrv and stores the trimmed third column, ordinal 2, in strNomPrv, which falls back
    ''' to empty when that column cannot be read as a string. Only the first row is read, and errors
    ''' are shown in a message box.
    ''' </summary>
    Private Sub Leer_Prv()

        Try

            bolExistePrv = False
            intDias = 0

            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()

            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(txtPrv.Text.ToString)

            cmdPrv = New SqlCommand(strPrv, cnnBDOpePrv)
            dapPrv.SelectCommand = New SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader()

            If darPrv.HasRows Then
                If darPrv.Read Then
                    Try
                        strNomPrv = darPrv.GetString(2).Trim()
                    Catch Exc As Exception
                        strNomPrv = ""
                    End Try

                    bolExistePrv = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString())
        Finally
            cmdPrv.Dispose()
            dapPrv.Dispose()
            ' The reader is closed before its connection, and is skipped when the query never
            ' produced one.
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills tabDoc straight from CxpDoc and CxpCdx with balances worked out in SQL over all cardex
    ''' dates, then binds the grid. Unlike Exhibe_grid it ignores the date range and supplier.
    ''' </summary>
    Private Sub Exhibe_grid2()

        Try

            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()

            ' The CTE sums debits and credits per document key. The LEFT JOIN gives documents
            ' without movements 0 for both. Here aSal is credits minus debits, and aDia is 0 when
            ' the due date is today or later, otherwise the days past it. The INNER JOIN on CxpTip
            ' keeps only documents whose type exists there. The constant columns only give the
            ' table the shape the reports read. aAbo is the debits (payments), as Calcular_Saldo, the
            ' "Cargos" column and modDecPagos take it.
            strDoc = "WITH MovCardex AS (SELECT CxpCdx_Cve, SUM(ISNULL(CxpCdx_Deb, 0)) AS aTotDeb, SUM(ISNULL(CxpCdx_Hab, 0)) AS aTotHab " &
                        "FROM dbo.CxpCdx AS m GROUP BY CxpCdx_Cve) " &
                        "SELECT TOP (100) PERCENT d.CxpDoc_Cve AS aCve, d.CxpDoc_Doc AS aDoc, d.CxpDoc_Num AS aNum, d.CxpDoc_Prv AS aPrv, " &
                        "d.CxpDoc_Nom AS aNom, d.CxpDoc_Fec AS aFec, d.CxpDoc_Ven AS aVen, d.CxpDoc_Imp AS aImp, d.CxpDoc_Lim AS aLim, " &
                        "d.CxpDoc_Tca AS aTca, d.CxpDoc_Tip AS aTip, dbo.CxpTip.CxpTip_Des AS aDti, d.CxpDoc_Pol AS aPol, 0 AS aSta, " &
                        "0.00 AS aPago, dbo.CxpTip.CxpTip_Gpo AS aGpo, '-' AS aGpoCorp, '-' AS aNomCom, '-' AS aDes, d.CxpDoc_Erp AS aErp, " &
                        "0 AS aDiaVen, 0 AS aDiaPorVen, 0.00 AS aTotVen, 0.00 AS aTotPorVen, " &
                        "ISNULL(m.aTotDeb, 0) AS aDeb, ISNULL(m.aTotDeb, 0) AS aAbo, " &
                        "ISNULL(m.aTotHab, 0) - ISNULL(m.aTotDeb, 0) AS aSal, CASE WHEN d .CxpDoc_Ven >= CAST(GETDATE() AS date) THEN 0 ELSE DATEDIFF(day, " &
                        "d .CxpDoc_Ven, CAST(GETDATE() AS date)) " &
                        "END AS aDia " &
                        "FROM  dbo.CxpDoc AS d INNER JOIN dbo.CxpTip ON d.CxpDoc_Tip = dbo.CxpTip.CxpTip_Tip LEFT OUTER JOIN MovCardex AS m ON m.CxpCdx_Cve = d.CxpDoc_Cve " &
                        "ORDER BY aCve"

            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDCxp)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If Not dasDoc Is Nothing Then
                davDoc = New DataView
                ' The view is replaced by the table's DefaultView, so any earlier RowFilter and
                ' Sort are dropped until Procesa_grid and Calcular set them again.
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
    End Sub

    ''' <summary>
    ''' Runs whatever SQL strDoc holds, so callers must build it first, as Calcular and
    ''' NuevoToolStripButton do. The new view drops earlier filters and sorting.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDCxp)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If Not dasDoc Is Nothing Then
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
    End Sub

    Private Sub Exhibe_Totales()
        decTotDeb = 0
        decTotHab = 0
        decTotSal = 0

        ' Each move of CurrentRowIndex raises CurrentCellChanged, which grdDoc_Click answers by
        ' selecting the row. The loop unselects it before moving on.
        If davDoc.Count > 0 Then grdDoc.CurrentRowIndex = 0

        For intI = 0 To davDoc.Count - 1
            ' The view is walked by moving the grid's current row, so grdDoc must be bound to
            ' davDoc for these reads to follow the view order. aImp is added as charges (a document
            ' without an amount adds 0) and aAbo as payments.
            decTotDeb = decTotDeb + CDec(If(IsDBNull(davDoc(grdDoc.CurrentRowIndex())("aImp")), 0, davDoc(grdDoc.CurrentRowIndex())("aImp")))   ' Cargos antes: aImp
            decTotHab = decTotHab + CDec(davDoc(grdDoc.CurrentRowIndex())("aAbo"))   ' Abonos antes: aDeb
            decTotSal = decTotSal + CDec(davDoc(grdDoc.CurrentRowIndex())("aSal"))

            grdDoc.UnSelect(grdDoc.CurrentRowIndex)
            grdDoc.CurrentRowIndex = intI + 1
        Next

            ' The displayed balance is charges minus payments, replacing the summed aSal. For
            ' example, charges 1,000.00 and payments 250.00 show 750.00. An empty view shows 0.
            decTotSal = decTotDeb - decTotHab
            lblDocs.Text = Format(davDoc.Count, "##0")
            lblCar.Text = Format(decTotDeb, "#,##0.00")
            lblAbo.Text = Format(decTotHab, "#,##0.00")
            lblSal.Text = Format(decTotSal, "#,##0.00")

        ' The grid is left on the first row after the walk.
        If davDoc.Count > 0 Then grdDoc.CurrentRowIndex = 0
    End Sub

    ''' <summary>
    ''' Resets the filters. Report type is set to Total, the balance operator and amount come from
    ''' modintSigno and moddecImp, and the dates are set from the cardex limits. When called from
    ''' NuevoToolStripButton bLoad is False, so clearing txtNombre or moving a date can run Calcular
    ''' through its handler.
    ''' </summary>
    Private Sub Inicializar_filtros()

        txtNombre.Text = ""
        txtPrv.Text = ""
        cmbRep.SelectedIndex = 3

        cmbSigno.SelectedIndex = modintSigno
        txtImp.Text = moddecImp

        chkVen.Checked = False

        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' Empty or blank input gives the unquoted word NULL. Anything else has its apostrophes
    ''' doubled, is trimmed and is wrapped in quotes, for example AB'C becomes 'AB''C'. Numbers
    ''' convert implicitly, so PreparaStr(15) gives '15'. The result is used in both SQL text and
    ''' DataView filters.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Sets both pickers to the earliest and latest cardex dates. When there is no result,
    ''' assigning it throws and Today is used instead. Any failure in the rest, including the picker
    ''' limits, is ignored.
    ''' </summary>
    Private Sub Limite_Fechas()

        Try

            cnnBDCxpFec.ConnectionString = modstrcnnBDCxp
            cnnBDCxpFec.Open()
            strFec = "SELECT MIN(CxpCdx_Fec) FROM CxpCdx"
            cmdFec = New SqlCommand(strFec, cnnBDCxpFec)
            Try
                dtpFechaIni.Value = cmdFec.ExecuteScalar()
            Catch Exc As Exception
                dtpFechaIni.Value = Today
            End Try
            strFec = "SELECT MAX(CxpCdx_Fec) FROM CxpCdx"
            cmdFec = New SqlCommand(strFec, cnnBDCxpFec)
            Try
                dtpFechaFin.Value = cmdFec.ExecuteScalar()
            Catch Exc As Exception
                dtpFechaFin.Value = Today
            End Try
            ' Unless the 23rd character of modVecCxp is "1", the end date is forced to today.
            If Mid(modVecCxp, 23, 1) <> "1" Then
                dtpFechaFin.Value = Today
            End If

            ' Both pickers are then limited to the range just loaded, so a date outside it cannot
            ' be chosen.
            dtpFechaIni.MinDate = dtpFechaIni.Value.Date
            dtpFechaIni.MaxDate = dtpFechaFin.Value.Date
            dtpFechaFin.MinDate = dtpFechaIni.Value.Date
            dtpFechaFin.MaxDate = dtpFechaFin.Value.Date

        Catch Exc As Exception
        Finally
            cnnBDCxpFec.Close()
            cnnBDCxpFec.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Needs intMax set beforehand; Calcular_Saldo sets it to the row count.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Clears the filters and reloads every supplier's documents for the reset date range, running
    ''' the same reload, recalculation and filter sequence as Calcular. strFilFecha is rebuilt
    ''' because Inicializar_filtros has just moved the dates.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_filtros()
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " & PreparaStr(strFecha1) & " AND " & "aFec <= " & PreparaStr(strFecha2) & ")"
        strDoc = "SELECT * FROM vwDoc " & "WHERE " & strFilFecha & " ORDER BY aFec"
        Exhibe_grid()
        Calcular_Saldo()
        Exhibe_Totales()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' With no current row the index is -1, the read in Asigna_campos throws, and the message box
    ''' appears instead of closing the form.
    ''' </summary>
    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click

        Try
            Asigna_campos()
            Me.Close()
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the report title and filter description in module variables, sorts davDoc for the
    ''' chosen report, optionally fills aging columns, and passes the view to frmCxp_ImpReportes.
    ''' The sort is set back to aFec afterwards, even when something fails.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        If chkVen.Checked Then
            modMsg = "DOCUMENTOS  VENCIDOS"
        Else
            modMsg = "TODOS  LOS  DOCUMENTOS"
        End If

        Dim formImpRep As frmCxp_ImpReportes
        Try

            modFiltros = ""
            ' Muestra los filtros que se aplican en el reporte 30/Mar/06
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
            modFiltros = strMsg
            modFiltros = modFiltros & " - Del " & dtpFechaIni.Value.ToShortDateString & " al " & dtpFechaFin.Value.ToShortDateString

            ' Agrega el filtro por saldo si existe
            If cmbSigno.SelectedIndex <> 0 Then
                If IsNumeric(txtImp.Text) Then
                    modFiltros = modFiltros & ",  Saldo " & cmbSigno.Text & " " & Format(CDec(txtImp.Text), "#,##0.00")
                End If
            End If

            ' The supplier name is looked up again through Leer_Prv, which opens its own
            ' connection. An unknown key is left out of the description.
            If txtPrv.Text <> "" Then
                Leer_Prv()
                If bolExistePrv Then
                    modFiltros = modFiltros & ",  " & txtPrv.Text & " " & strNomPrv
                End If
            End If

            ' Each report type sets its own sort order and modRep value. The supplier and type
            ' reports sort by key or by name depending on radNum.
            Select Case cmbRep.SelectedIndex
                Case 0  'Subtotal por fecha
                    davDoc.Sort = "aFec, aCve"
                    modRep = 9
                Case 1  'Subtotal por proveedor
                    If radNum.Checked Then
                        davDoc.Sort = "aPrv, aCve, aFec"
                    Else
                        davDoc.Sort = "aNom, aCve, aFec"
                    End If
                    If chkAnt.Checked Then

                        ' Aging sums aSal over the whole table (datDoc), not just the filtered
                        ' view, for this installment's rows (aCve). The buckets are: aDia 0 goes
                        ' to aPv, 1–15 to aV1, 16–30 to aV2, 31–60 to aV3, 61–90 to aV4, and over
                        ' 90 to aV5. Columns aPv and aV1–aV5 must exist in tabDoc; the
                        ' Exhibe_grid2 query does not produce them.
                        For intI = 0 To davDoc.Count - 1
                            Try
                                strCveDoc = davDoc(intI)("aDoc").Trim
                            Catch Exc As Exception
                                strCveDoc = ""
                            End Try
                            Try
                                strPrv = davDoc(intI)("aPrv")
                            Catch Exc As Exception
                                strPrv = ""
                            End Try
                            strClave = davDoc(intI)("aCve")
                            strDoc = "(aDoc = " & PreparaStr(strCveDoc) & " AND aPrv = " & PreparaStr(strPrv) & " AND aCve = " & PreparaStr(strClave) & " AND aDia = " & PreparaStr(0) & ")"
                            Try
                                ' Compute returns DBNull when no rows match, and converting that
                                ' throws, so the sum becomes 0.
                                decAntSal = datDoc.Compute("SUM(aSal)", strDoc)
                            Catch Exc As Exception
                                decAntSal = 0
                            End Try
                            davDoc(intI)("aPv") = decAntSal

                            strDoc = "(aDoc = " & PreparaStr(strCveDoc) & " AND aPrv = " & PreparaStr(strPrv) & " AND aCve = " & PreparaStr(strClave) &
                                        " AND aDia > " & PreparaStr(0) & " AND aDia <= " & PreparaStr(15) & ")"
                            Try
                                decAntSal = datDoc.Compute("SUM(aSal)", strDoc)
                            Catch Exc As Exception
                                decAntSal = 0
                            End Try
                            If decAntSal > 0 Then
                                davDoc(intI)("aV1") = decAntSal
                            Else
                                strDoc = "(aDoc = " & PreparaStr(strCveDoc) & " AND aPrv = " & PreparaStr(strPrv) & " AND aCve = " & PreparaStr(strClave) &
                                            " AND aDia > " & PreparaStr(15) & " AND aDia <= " & PreparaStr(30) & ")"
                                Try
                                    decAntSal = datDoc.Compute("SUM(aSal)", strDoc)
                                Catch Exc As Exception
                                    decAntSal = 0
                                End Try
                                If decAntSal > 0 Then
                                    davDoc(intI)("aV2") = decAntSal
                                Else
                                    strDoc = "(aDoc = " & PreparaStr(strCveDoc) & " AND aPrv = " & PreparaStr(strPrv) & " AND aCve = " & PreparaStr(strClave) &
                                                " AND aDia > " & PreparaStr(30) & " AND aDia <= " & PreparaStr(60) & ")"
                                    Try
                                        decAntSal = datDoc.Compute("SUM(aSal)", strDoc)
                                    Catch Exc As Exception
                                        decAntSal = 0
                                    End Try
                                    If decAntSal > 0 Then
                                        davDoc(intI)("aV3") = decAntSal
                                    Else
                                        strDoc = "(aDoc = " & PreparaStr(strCveDoc) & " AND aPrv = " & PreparaStr(strPrv) & " AND aCve = " & PreparaStr(strClave) &
                                                    " AND aDia > " & PreparaStr(60) & " AND aDia <= " & PreparaStr(90) & ")"
                                        Try
                                            decAntSal = datDoc.Compute("SUM(aSal)", strDoc)
                                        Catch Exc As Exception
                                            decAntSal = 0
                                        End Try
                                        If decAntSal > 0 Then
                                            davDoc(intI)("aV4") = decAntSal
                                        Else
                                            strDoc = "(aDoc = " & PreparaStr(strCveDoc) & " AND aPrv = " & PreparaStr(strPrv) & " AND aCve = " & PreparaStr(strClave) &
                                                        " AND aDia > " & PreparaStr(90) & ")"
                                            Try
                                                decAntSal = datDoc.Compute("SUM(aSal)", strDoc)
                                            Catch Exc As Exception
                                                decAntSal = 0
                                            End Try
                                            If decAntSal > 0 Then
                                                davDoc(intI)("aV5") = decAntSal
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        ' mTipRep is 1 when aging columns were filled and 0 otherwise.
                        mTipRep = 1
                    Else
                        mTipRep = 0
                    End If
                    modRep = 12
                Case 2  'Subtotal por tipo de documento
                    If radNum.Checked Then
                        davDoc.Sort = "aTip, aCve, aFec"
                    Else
                        davDoc.Sort = "aDti, aCve, aFec"
                    End If
                    modRep = 13
                Case 3 'Totales
                    modRep = 4
            End Select

            ' The report form receives the sorted, filtered view itself through modDataView.
            modDataView = davDoc
            formImpRep = New frmCxp_ImpReportes
            formImpRep.ShowDialog()
            formImpRep.Dispose()

            ' The report run is recorded through Registra_seguridad, with strTipo and strActividad
            ' set first.
            strTipo = "R"
            strActividad = "Reporte: Documentos " & strMsg
            Registra_seguridad()

        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString())
        End Try

        davDoc.Sort = "aFec"

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CalcularToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton1.Click
        Calcular()
    End Sub

    ''' <summary>
    ''' Applies the current filters on demand. This is the only refilter path when the 30th flag of
    ''' modVecCxp is "1".
    ''' </summary>
    Private Sub FiltrarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FiltrarToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the full vwDoc and vwCdx into davDoc and davCdx, replacing the grid's data source
    ''' view, then compares aCve keys with nested loops. intK ends at 1 when a match is found and at
    ''' 0 otherwise.
    ''' </summary>
    Private Sub Prueba()

        Exhibe_PruebaDoc()
        Exhibe_PruebaCdx()

        cnnBDCxp.ConnectionString = modstrcnnBDCxp
        cnnBDCxp.Open()

        ' For each document key the search stops at the first cardex row with the same trimmed
        ' key.
        For intI = 0 To davDoc.Count - 1
            Try
                strCveDoc = davDoc(intI)("aCve").Trim
            Catch Exc As Exception
                strCveDoc = ""
            End Try
            If strCveDoc <> "" Then
                intK = 1
                For intJ = 0 To davCdx.Count - 1
                    Try
                        strCveCdx = davCdx(intJ)("aCve").Trim
                    Catch Exc As Exception
                        strCveCdx = ""
                    End Try
                    If strCveDoc = strCveCdx Then
                        intK = 1
                        Exit For
                    Else
                        intK = 0
                    End If
                Next
                If intK = 0 Then
                    intK = intK
                End If
            End If
        Next
        For intI = 0 To davCdx.Count - 1
            Try
                strCveCdx = davDoc(intI)("aCve").Trim
            Catch Exc As Exception
                strCveCdx = ""
            End Try
            If strCveCdx <> "" Then
                intK = 1
                For intJ = 0 To davDoc.Count - 1
                    Try
                        strCveDoc = davDoc(intJ)("aCve").Trim
                    Catch Exc As Exception
                        strCveDoc = ""
                    End Try
                    If strCveCdx = strCveDoc Then
                        intK = 1       ' Existe documento en CXP
                        Exit For
                    Else
                        intK = 0       ' No existe
                    End If
                Next
                If intK = 0 Then
                    intK = intK
                End If
            End If
        Next

        cnnBDCxp.Close()
        cnnBDCxp.Dispose()

    End Sub
    ''' <summary>
    ''' Loads the whole vwDoc into dasDoc, datDoc and davDoc without binding the grid.
    ''' </summary>
    Private Sub Exhibe_PruebaDoc()

        Try

            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            strDoc = "SELECT * FROM vwDoc "
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDCxp)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If Not dasDoc Is Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the whole vwCdx into dasCdx, datCdx and davCdx.
    ''' </summary>
    Private Sub Exhibe_PruebaCdx()

        Try

            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            strCdx = "SELECT * FROM vwCdx "
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCxp)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Needs strDatos built and cnnBDCxp already open by the caller. Errors are shown, and the
    ''' command is disposed either way.
    ''' </summary>
    Private Sub Actualiza_datosCxp()

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCxp)
            cmdDatos.ExecuteNonQuery()
        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

End Class
End Namespace
