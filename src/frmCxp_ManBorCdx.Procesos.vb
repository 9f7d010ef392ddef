' Windows Forms logic for a payables movements screen. Exhibe_grid loads the view vwCdx into
' davDoc and binds it to grdDoc. Procesa_grid then narrows that view with a RowFilter built by
' Ejecuta_Proceso and recomputes the totals in Exhibe_Totales. Proceso_borrar deletes the selected
' movement from the payables database, can delete its Diot rows, and can hand the accounting
' policy to Proceso_BorrarPoliza. Every write follows one pattern: the caller puts the SQL text in
' the shared field strDatos, then calls Actualiza_datos, Actualiza_datosDot or Actualiza_datosCnt,
' which opens the matching connection, runs the text and closes the connection again.
Imports System.Text
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Management
Namespace TelveNix
Partial Public Class frmCxp_ManBorCdx
    Inherits System.Windows.Forms.Form

#Region " Proceso_Borrar "

    ''' <summary>
    ''' Asks for confirmation, then deletes in a fixed order: the document row, the movement rows,
    ''' the Diot rows, then an audit record, and finally the policy through Proceso_BorrarPoliza.
    ''' Each statement runs on its own connection with no shared transaction. A failure only shows a
    ''' message box, so the later steps still run.
    ''' </summary>
    Private Sub Proceso_borrar()
        ' The longer warning, which names the policy, is chosen only when modStaCnx is "1" and
        ' strClavePol is not blank. The same modStaCnx test later decides whether
        ' Proceso_BorrarPoliza is called at all.
        If modStaCnx = "1" Then
            If strClavePol <> "" Then
                ' The wording follows character 5 of modVecCxp, the same flag that makes
                ' Proceso_BorrarPoliza delete the policy instead of cancelling it. With "1" the
                ' message says "borrada"; any other value says "cancelada".
                If Mid(modVecCxp, 5, 1) = "1" Then
                    ' For multiple payments the message reports davPag.Count as the number of
                    ' payments that will be deleted.
                    If bolMulPag = True Then
                        Respuesta = MessageBox.Show("Este movimiento es parte de Pagos Múltiples." & Chr(13) & _
                        "Desea borrar los " & davPag.Count.ToString & " pagos ?." & Chr(13) & _
                        "También será borrada la póliza contable " & strClavePol & ", y" & Chr(13) & _
                        "los pagos registrados en Diot.", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                    Else
                        Respuesta = MessageBox.Show("Desea borrar el movimiento?" & Chr(13) & _
                        "También será borrada la póliza contable " & strClavePol & ", y" & Chr(13) & _
                        "el pago registrado en Diot.", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                    End If

                Else
                    If bolMulPag = True Then
                        Respuesta = MessageBox.Show("Este movimiento es parte de Pagos Múltiples." & Chr(13) & _
                        "Desea borrar los " & davPag.Count.ToString & " pagos ?." & Chr(13) & _
                        "También será cancelada la póliza contable " & strClavePol & ", y " & Chr(13) & _
                        "los pagos registrados en Diot.", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

                    Else
                        Respuesta = MessageBox.Show("Desea borrar el movimiento?" & Chr(13) & _
                        "También será cancelada la póliza contable " & strClavePol & ", y" & Chr(13) & _
                        "el pago registrado en Diot.", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
                    End If
                End If
            Else
                Respuesta = MessageBox.Show("Desea borrar el movimiento?", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            End If

        Else
            Respuesta = MessageBox.Show("Desea borrar el movimiento?", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
        End If

        ' MessageBox.Show returns a DialogResult, and this compares it with MsgBoxResult.Yes. Both
        ' enumerations give Yes the value 6, so a Yes click matches.
        If Respuesta = MsgBoxResult.Yes Then
            Try
                ' A charge that is blank or cannot be parsed becomes 0 instead of stopping the
                ' deletion.
                decCargo = CDec(txtCarX.Text)
            Catch e As Exception
                decCargo = 0.0
            End Try
            Try
                decAbono = CDec(txtAboX.Text)
            Catch e As Exception
                decAbono = 0.0
            End Try
            ' The document row in CxpDoc (this installment only) is removed only when the credit
            ' amount is nonzero. A blank or unparseable amount counts as 0, so the document stays.
            If decAbono <> 0 Then
                Try
                    ' The document row is identified by provider, document and number. PreparaStr
                    ' quotes each value and turns a blank one into NULL.
                    strDoc = "DELETE CxpDoc WHERE CxpDoc_Prv = " & PreparaStr(strNumPrv.Trim) & " AND CxpDoc_Doc = " & PreparaStr(lblDocX.Text.Trim) & " AND CxpDoc_Num = " & PreparaStr(lblNumX.Text.Trim)
                    ' The adapter's DeleteCommand is only assigned here. The statement that
                    ' actually runs is strDatos, executed by Actualiza_datos.
                    dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxp)
                    strDatos = strDoc
                    Actualiza_datos()
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString, "Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    dapDoc.Dispose()
                End Try
            End If

            Try
                ' In a multiple payment, every movement row of nature "1" under the same policy
                ' key is deleted in one statement. A single movement is deleted by its own key,
                ' intClave.
                If bolMulPag = True Then
                    strDoc = "DELETE CxpCdx WHERE CxpCdx_Pol = " & PreparaStr(strClavePol) & " AND CxpCdx_Nat = " & PreparaStr("1")
                Else
                    strDoc = "DELETE CxpCdx WHERE CxpCdx_Con = " & PreparaStr(intClave)
                End If
                dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxp)
                strDatos = strDoc
                Actualiza_datos()
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString, "Error", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapDoc.Dispose()
            End Try

            ' Diot rows are deleted only when the Diot connection status is "1" and character 15
            ' of modVecCxp is "1". The rows are matched by policy key, so every Diot row of that
            ' policy goes.
            If modStaCnxDot = "1" Then
                If Mid(modVecCxp, 15, 1) = "1" Then
                    strDot = "DELETE DotDoc WHERE DotDoc_Pol = " & PreparaStr(strClavePol)
                    Try
                        dapDot.UpdateCommand = New SqlClient.SqlCommand(strDot, cnnBDDot)
                        strDatos = strDot
                        Actualiza_datosDot()
                    Catch exc As Exception
                        MessageBox.Show(exc.Message.ToString)
                    Finally
                        dapDot.Dispose()
                    End Try
                End If
            End If

            ' Records the deletion in the audit log as type "B". The description includes
            ' document/number, charge/credit, both dates and the provider. It is built from the
            ' form fields, which still hold the deleted movement's values.
            strTipo = "B"
            strActividad = "Modificación: Movimiento, " & _
            lblDocX.Text & "/" & lblNumX.Text & ", " & _
            txtCarX.Text & "/" & txtAboX.Text & ", " & _
            dtpFecX.Value.ToShortDateString & " " & _
            dtpVenX.Value.ToShortDateString & ", " & _
            strNumPrv & " " & strNomPrv
            Registra_seguridad()
            If modStaCnx = "1" Then
                Proceso_BorrarPoliza()
            End If
            Beep()
        End If

    End Sub

    ''' <summary>
    ''' Runs strDatos against the Diot database. The connection string is set on every call because
    ''' the shared connection object is disposed at the end of each call. Errors are reported
    ''' through Err.Number and Err.Description and are not passed back to the caller.
    ''' </summary>
    Private Sub Actualiza_datosDot()
        Try
            cnnBDDot.ConnectionString = (modstrcnnBDDot)
            cnnBDDot.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDDot)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDDot.Close()
            cnnBDDot.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Two independent flags in modVecCxp act on the accounting policy. Character 6 cancels it, and
    ''' character 5 deletes it. Both branches also need a non-blank strClavePol and modStaCnx = "1".
    ''' </summary>
    Private Sub Proceso_BorrarPoliza()

        If Mid(modVecCxp, 6, 1) = "1" Then
            If Len(strClavePol) <> 0 Then
                If modStaCnx = "1" Then
                    ' Cancelling keeps the policy lines but writes "C A N C E L A D O" into their
                    ' name and description and sets debit and credit to '0'. PreparaStr("") yields
                    ' NULL, so the UUID is set to NULL, not to an empty string.
                    strDoc = "UPDATE CntCdx SET CntCdx_Nom = " & PreparaStr("C A N C E L A D O") & " ," & _
                    "CntCdx_Des = " & PreparaStr("C A N C E L A D O") & " ," & _
                    "CntCdx_Deb = " & PreparaStr(0) & " ," & _
                    "CntCdx_Hab = " & PreparaStr(0) & " ," & _
                    "CntCdx_Uuid = " & PreparaStr("") & " " & _
                    "WHERE CntCdx_Clave = " & PreparaStr(strClavePol)
                    dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCnt)
                    strDatos = strDoc
                    Actualiza_datosCnt()
                    dapDoc.Dispose()

                    ' The policy header keeps its row, and only its UUID is cleared to NULL.
                    strDoc = "UPDATE CntPol SET CntPol_Uuid = " & PreparaStr("") & " " & _
                        "WHERE CntPol_Clave = " & PreparaStr(strClavePol)
                    dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCnt)
                    strDatos = strDoc
                    Actualiza_datosCnt()
                    dapDoc.Dispose()

                End If
            End If
        End If

        ' If characters 5 and 6 are both "1", the policy is first cancelled and then deleted. The
        ' header in CntPol is removed before its lines in CntCdx.
        If Mid(modVecCxp, 5, 1) = "1" Then
            If Len(strClavePol) <> 0 Then
                If modStaCnx = "1" Then
                    strDoc = "DELETE CntPol WHERE CntPol_Clave = " & PreparaStr(strClavePol)
                    dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCnt)
                    strDatos = strDoc
                    Actualiza_datosCnt()
                    dapDoc.Dispose()

                    strDoc = "DELETE CntCdx WHERE CntCdx_Clave = " & PreparaStr(strClavePol)
                    dapDoc.DeleteCommand = New SqlClient.SqlCommand(strDoc, cnnBDCnt)
                    strDatos = strDoc
                    Actualiza_datosCnt()
                    dapDoc.Dispose()

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same open, execute and close pattern as Actualiza_datosDot, but against the accounting
    ''' database with modstrcnnBDCnt.
    ''' </summary>
    Private Sub Actualiza_datosCnt()
        Try
            cnnBDCnt.ConnectionString = (modstrcnnBDCnt)
            cnnBDCnt.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

#End Region

#Region " Calcular Saldo "

    ''' <summary>
    ''' For every row in the current view, computes credits and balance from the movement table. It
    ''' writes them into the row's aAbo and aSal columns. The grid is unselected row by row along
    ''' the way.
    ''' </summary>
    Private Sub Calcular_Saldo()
        For intI = 0 To davDoc.Count - 1
            grdDoc.UnSelect(intI)
            Try
                dr1 = davDoc(intI).Row
                ' aPrv and aDoc fall back to "" when they cannot be read. PreparaStr then turns ""
                ' into NULL, and the query in Calcular_DebHab matches no group, so the credits
                ' become 0.
                strClave = dr1("aCve")
                Try
                    strClavePrv = dr1("aPrv")
                Catch ep As Exception
                    strClavePrv = ""
                End Try
                Try
                    strClaveDoc = dr1("aDoc")
                Catch ed As Exception
                    strClaveDoc = ""
                End Try
                decCar = CDec(dr1("aImp"))
                ' Calcular_DebHab reads strClavePrv and strClaveDoc from the fields set just
                ' above. It leaves its result in dasCdx, which is read right after.
                Calcular_DebHab()
                Try
                    ' With no matching group, Rows(0) throws and dr2 becomes Nothing. Indexing
                    ' Nothing then throws as well, so decAbo falls back to 0.
                    dr2 = dasCdx.Tables("tabCdx").Rows(0)
                Catch eri As Exception
                    dr2 = Nothing
                End Try
                Try
                    decAbo = CDec(dr2("aHab"))
                Catch ear As Exception
                    decAbo = 0.00
                End Try
                ' Balance here is credits minus the document amount. Example: aImp 1,000.00 with
                ' summed credits 400.00 gives -600.00.
                decSal = decAbo - decCar
            Catch ez As Exception

            End Try
            ' These writes sit outside the outer Try. If reading a row fails before decSal is set,
            ' the empty catch lets the row receive whatever decAbo and decSal last held.
            dr1("aAbo") = decAbo
            dr1("aSal") = decSal
        Next intI

    End Sub

    ''' <summary>
    ''' Sums debits and credits per document and provider, and HAVING keeps only the pair in
    ''' strClaveDoc/strClavePrv. The result is therefore at most one row in tabCdx.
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
            "HAVING CxpCdx_Prv = " & PreparaStr(strClavePrv) & " AND " & _
            "CxpCdx_Doc = " & PreparaStr(strClaveDoc)
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxp)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub

#End Region

#Region " Ejecuta Proceso "

    ''' <summary>
    ''' Unbinds the grid, applies the filter, rebinds only when rows remain, and then recomputes the
    ''' totals over the filtered view.
    ''' </summary>
    Private Sub Procesa_grid()
        ' Under Mono a read-only DataGrid whose bound list turns from empty to filled can no longer
        ' move its current row: the grid lets go of the view while the filter changes.
        grdDoc.DataSource = Nothing
        Ejecuta_Proceso()
        If davDoc.Count > 0 Then grdDoc.DataSource = davDoc
        Exhibe_Totales()
        ' The grid returns to the first row only when the view has rows (with none it is not bound).
        If davDoc.Count > 0 Then
            grdDoc.CurrentRowIndex = 0
            grdDoc.Select(0)

        End If
    End Sub

    ''' <summary>
    ''' Builds davDoc.RowFilter from the filter controls. The name, provider, date and document
    ''' parts are joined with AND in that order. The date range is always included. The result is
    ''' also kept in modStrFiltro.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        ' The name matches anywhere in aNom through '*' wildcards. Single quotes are doubled so
        ' that the text stays inside the quoted literal.
        strFilNombre = "(aNom LIKE '*" & Replace(Escapa_like(txtNombre.Text), "'", "''") & "*')"

        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' The bounds are compared as quoted short-date strings in the current culture's format.
        ' strFecha1 and strFecha2 hold the same dates as yyyyMMdd.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND " & _
        "aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        
        strFilPrv = "(aPrv = " & PreparaStr(txtPrv.Text.Trim) & ")"

        strFilDoc = "(aDoc = " & PreparaStr(txtDoc.Text.Trim) & ")"

        strFilSal = ""

        strFiltro = ""

        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If

        ' The provider part is added only when Val gives a nonzero number. Val ignores everything
        ' after the leading digits, so "12A" adds (aPrv = '12A'), while "0" or "ABC" adds nothing.
        If Val(txtPrv.Text.Trim) <> Nothing Then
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

        ' Example: name "ACME" and provider 7 give "(aNom LIKE '*ACME*') AND (aPrv = '7') AND
        ' (aFec >= '…' AND aFec <= '…')".
        If strFiltro = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFiltro & " AND " & strFilFecha
        End If

        If txtDoc.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilDoc
            Else
                strFiltro = strFiltro & " AND " & strFilDoc
            End If
        End If

        davDoc.RowFilter = strFiltro
        modStrFiltro = strFiltro

        ' The amount box is reformatted with thousands separators and two decimals, but only when
        ' its text is numeric.
        If IsNumeric(txtImp.Text) Then
            txtImp.Text = Format((CDec(txtImp.Text)), "#,##0.00")
        End If

    End Sub

#End Region

#Region " Actualiza datos "

    ''' <summary>
    ''' Executes strDatos against the payables database. Every CxpDoc and CxpCdx delete in
    ''' Proceso_borrar goes through here.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDCxp.ConnectionString = (modstrcnnBDCxp)
            cnnBDCxp.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCxp)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub

#End Region

#Region " Parámetros "

    Private Sub Inactivar_campos()
        grdDoc.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Copies the keys and the credit of the grid's current row into module fields, so this needs a
    ''' current row. The row is taken from davDoc at the grid's CurrentRowIndex, which relies on the
    ''' grid and the view sharing the same order.
    ''' </summary>
    Private Sub Asigna_campos()
        modClaveDoc = davDoc(grdDoc.CurrentRowIndex)("aDoc").ToString.Trim
        modClaveNum = davDoc(grdDoc.CurrentRowIndex)("aNum").ToString.Trim
        modClavePrv = davDoc(grdDoc.CurrentRowIndex)("aPrv").ToString.Trim
        modClaveNom = davDoc(grdDoc.CurrentRowIndex)("aNom").ToString.Trim
        modClaveNum = davDoc(grdDoc.CurrentRowIndex)("aNum").ToString.Trim
        ' CDec fails if aHab is DBNull.
        modClaveAbo = CDec(davDoc(grdDoc.CurrentRowIndex)("aHab"))
    End Sub

#End Region

#Region " Tool Tips "

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdDoc, "Doble click en registro para insertar" & Chr(13) & _
         "Click en columna para ordenar")

    End Sub

#End Region

#Region " Valida Claves para Salir "

    ''' <summary>
    ''' Looks up the provider typed in txtPrv. bolExistePrv ends True only when a row was read. The
    ''' name is taken from the third column of SELECT * and becomes "" when that column cannot be
    ''' read as a string. intDias is reset to 0 here.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            bolExistePrv = False
            intDias = 0
            cnnBDOpePrv.ConnectionString = (modstrcnnBDOpe)
            cnnBDOpePrv.Open()
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " & PreparaStr(txtPrv.Text.ToString)
            cmdPrv = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            dapPrv.SelectCommand = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            ' The reader comes from cmdPrv; dapPrv only has its SelectCommand assigned.
            darPrv = cmdPrv.ExecuteReader()
            If darPrv.HasRows Then
                If darPrv.Read Then
                    Try
                        strNomPrv = darPrv.GetString(2).Trim
                    Catch e As Exception
                        strNomPrv = ""
                    End Try
                    bolExistePrv = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdPrv.Dispose()
            dapPrv.Dispose()
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever query the caller left in strDoc and only reports whether it returned at least
    ''' one row, through bolExisteDoc. strDoc is shared with the delete and grid-loading code, so it
    ''' must be set right before this call.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDCxpDoc.ConnectionString = (modstrcnnBDCxp)
            cnnBDCxpDoc.Open()
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDCxpDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxpDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDCxpDoc.Close()
            cnnBDCxpDoc.Dispose()
        End Try
    End Sub

#End Region

#Region " Exhibir Grid "

    ''' <summary>
    ''' Loads vwCdx sorted by date into tabDoc and binds its DefaultView as davDoc. The later
    ''' filtering and totals work on this view. The data survives after the connection closes
    ''' because Fill copies it into the DataSet.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDCxp.ConnectionString = (modstrcnnBDCxp)
            cnnBDCxp.Open()

            strDoc = "SELECT * FROM vwCdx  ORDER BY aFec"
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxp)

            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If Not dasDoc Is Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
                grdDoc.DataSource = davDoc
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", _
               MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub

#End Region

#Region " Exhibir Totales "

    ''' <summary>
    ''' Sums aDeb and aHab over the filtered view. The loop advances the grid's CurrentRowIndex and
    ''' reads the row at that index instead of using intI, so it depends on starting at row 0. The
    ''' loop leaves the index at Count, and the final block returns it to 0.
    ''' </summary>
    Private Sub Exhibe_Totales()
        decTotDeb = 0.0
        decTotHab = 0.0
        decTotSal = 0.0
        If davDoc.Count > 0 Then
            grdDoc.CurrentRowIndex = 0
        End If

        For intI = 0 To davDoc.Count - 1
            decTotDeb = decTotDeb + CDec(davDoc(grdDoc.CurrentRowIndex)("aDeb"))
            decTotHab = decTotHab + CDec(davDoc(grdDoc.CurrentRowIndex)("aHab"))
            grdDoc.UnSelect(grdDoc.CurrentRowIndex)
            grdDoc.CurrentRowIndex = intI + 1
        Next

        ' With an empty view the labels show zeros.
            ' Balance is credits minus debits. Example: debits 1,500.00 and credits 2,000.00 give
            ' 500.00.
            decTotSal = decTotHab - decTotDeb
            lblDocs.Text = Format(davDoc.Count, "##0")
            lblCar.Text = Format(decTotDeb, "#,##0.00")
            lblAbo.Text = Format(decTotHab, "#,##0.00")
            lblSal.Text = Format(decTotSal, "#,##0.00")

        If davDoc.Count > 0 Then
            grdDoc.CurrentRowIndex = 0
        End If

    End Sub

#End Region

#Region " Inicializar Filtros "

    ''' <summary>
    ''' Clears the text filters, sets the report combo to its fourth entry, and restores the sign
    ''' and amount from the module values. It then clears the detail panel and applies the date
    ''' limits.
    ''' </summary>
    Private Sub Inicializar_filtros()
        txtNombre.Text = ""
        txtPrv.Text = ""
        txtDoc.Text = ""
        cmbRep.SelectedIndex = 3
        cmbSigno.SelectedIndex = modintSigno
        txtImp.Text = moddecImp
        Inicializa_Registro()
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' Empties the detail panel and the second grid, disables the delete button, and locks the edit
    ''' fields until a movement is chosen.
    ''' </summary>
    Private Sub Inicializa_Registro()
        lblDocX.Text = ""
        lblNumX.Text = ""
        txtCarX.Text = ""
        txtAboX.Text = ""
        dtpFecX.Text = Nothing
        dtpVenX.Text = Nothing
        lblDiasX.Text = ""
        txtDesX.Text = ""
        lblPoliza.BorderStyle = BorderStyle.None
        lblPoliza.Text = ""

        Carga_FormatoGrid2()
        lblReg2.Text = ""
        lblDebe.Text = ""
        lblHaber.Text = ""
        BorrarToolStripButton1.Enabled = False
        ActivarInactivar_Campos(False)
    End Sub

    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)
        txtCarX.Enabled = bolValor
        txtAboX.Enabled = bolValor
        dtpFecX.Enabled = bolValor
        dtpVenX.Enabled = bolValor
        lblDiasX.Enabled = bolValor
        txtDesX.Enabled = bolValor
    End Sub

#End Region

#Region " PreparaStr "

    ''' <summary>
    ''' Blank or whitespace-only input becomes the unquoted word NULL. Under standard SQL comparison
    ''' rules, "column = NULL" matches no row. Other input has its quotes doubled and is then
    ''' trimmed and wrapped in quotes. Example: " ab'c " becomes 'ab''c'. Numbers arrive as text, so
    ''' 0 becomes '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = ("'" & strValor.Trim & "'")
        End If
    End Function

#End Region

End Class
End Namespace
