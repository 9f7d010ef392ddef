' Deletes fully paid payable documents within a chosen date range. On load it reads every document
' from vwDoc once and works out each one's balance from the summed debits in CxpCdx. It marks each
' row paid (aSta 1) or pending (aSta 0) in the in-memory table, then limits both date pickers to
' the span of movement dates. The Iniciar button walks that same table and, for each paid row
' whose aFec lies in the range, deletes the CxpDoc row and its CxpCdx movements by key inside one
' transaction, then logs the action through Registra_seguridad. The shared connection cnnBDCxp is
' opened and closed by Exhibe_grid, Calcular_Saldo, Actualiza_datos and the Iniciar handler, while
' Calcular_DebHab and Actualiza_datos2 expect the caller to have it open already.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient

Namespace TelveNix
Public Class frmCxp_ManBorDocPag
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDOpe As New SqlConnection, cnnBDOpe2 As New SqlConnection
    Dim cnnBDCxp As New SqlConnection, cnnBDCxpFec As New SqlConnection
    Dim dapSeguridad As New SqlDataAdapter, cmdSeguridad As New SqlCommand
    Dim darSeguridad As SqlDataReader
    Dim cnnBDOpeFec As New SqlConnection
    Dim cmdOpe As New SqlCommand
    Dim strOpe As String
    Dim datFecha1, datFecha2 As Date
    Dim cmdCxp As New SqlCommand, dapCxp As New SqlDataAdapter
    Dim strCxp As String

    ''' <summary>
    ''' dasDoc holds the document table read at load; its rows carry the computed aAbo, aSal and
    ''' aSta values that the delete loop later reads, and davDoc is that table's default view, used
    ''' only for its row count.
    ''' </summary>
    Dim dapDoc As New SqlDataAdapter, dasDoc As New DataSet, cmdDoc As New SqlCommand, strDoc As String
    Dim davDoc As New DataView, datDoc As New DataTable
    Dim davCdx As New DataView
    ''' <summary>
    ''' dasCdx is rebuilt by Calcular_DebHab for each document and holds at most one row of summed
    ''' movements for it.
    ''' </summary>
    Dim dapCdx As New SqlDataAdapter, dasCdx As New DataSet, datCdx As New DataTable, strCdx As String
    Dim dapTabla As New SqlDataAdapter, strTabla As String, datTabla As DataTable
    Dim bolExisteInfo As Boolean
    Dim strFiltro As String, strFecha As String, strFecha1 As String, strFecha2 As String
    Dim strDatos As String, cmdDatos As New SqlCommand, strSeguridad As String
    Dim strLicencia, strLicenciaSS As String, bolError, bolExisteLicencia As Boolean
    Dim strDir As String, strLic As String, strEmp As String, strCod As String
    Dim strEmpresa, strCodigo, strClave As String
    Dim intMax, intI, intDias, intDoc, intBor, intMensaje As Integer
    Dim decCar, decAbo, decSal As Decimal, datFecVen, datToday As Date, dr1, dr2 As DataRow
    Dim Respuesta As Object
    Dim strClavePrv, strClaveDoc As String
    ''' <summary>
    ''' trnCxp is the transaction shared with Actualiza_datos2 for one document's pair of deletes;
    ''' bolErrBor is set by Actualiza_datos2 when either delete fails and decides rollback or
    ''' commit.
    ''' </summary>
    Dim trnCxp As SqlTransaction, bolErrBor As Boolean

    Private Sub frmCxp_ManBorDocPag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Carga_ParametrosImagenes()
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' With a maximum of 1 the progress bar starts empty; the delete handler resets the maximum
        ' to the row count before stepping it.
        intMax = 1
        Parametros_ProgressBar()  'Para inicializar los parámetros del ProgressBar

        lblFinProceso.Text = ""

        ' The documents are read once, here. The dataset is not reloaded after deletions: Iniciar
        ' clears the status of each row it deletes, so a second run does not count it again.
        strDoc = "SELECT * FROM vwDoc "
        ' Calcular_Saldo reads the table filled here, so the grid must be loaded first.
        Exhibe_grid()

        'Calcula los saldos de cada documento para saber cuales
        'estan saldados
        Calcular_Saldo()

        Limite_Fechas()

        Dim mInstancia As New claseResizeForm
        ' mWidht and mHeight are shared values that the resize routine uses to scale the form's
        ' controls.
        mInstancia.ResizeForm(Me, mWidht, mHeight)
        CenterToScreen()

        ' This logo replaces the one set above; both assignments are wrapped so a missing image or
        ' icon does not stop the form from opening.
        Dim claLogoSierraChico As New claseLogoSierra
        claLogoSierraChico.clase_ExhibeLogo()
        Try
            PicLogo.Image = claLogoSierraChico.clase_picLogo1c
        Catch exc As Exception

        End Try
        Try
            Me.Icon = claLogoSierraChico.clase_icon
        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the text in strTabla as a non-query through Actualiza_datos on the payables connection;
    ''' the delete command assigned to dapTabla is not executed here.
    ''' </summary>
    Private Sub Inicializar_consecutivo()
        Try
            dapTabla.DeleteCommand = New SqlClient.SqlCommand(strTabla, cnnBDOpe)
            strDatos = strTabla
            Actualiza_datos()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTabla.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes strDatos with no parameters on its own short-lived connection; errors are shown and
    ''' not rethrown, so the caller cannot tell that the statement failed.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCxp)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            MessageBox.Show("Error al actualizar datos:" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try

    End Sub

    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCxp)
            cmdDatos.Transaction = trnCxp
            cmdDatos.Parameters.AddWithValue("@Cve", ValorParametro(strClave))
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            bolErrBor = True
            MessageBox.Show("Error al actualizar datos:" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Sub Carga_ParametrosImagenes()
        'Donde estan localizados los archivos del logo de Sierra
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
    End Sub

    Private Sub Parametros_ProgressBar()
        ' Step 1 with Maximum equal to the row count means one PerformStep per row fills the bar
        ' exactly.
        pBar1.Visible = True
        pBar1.Minimum = 0
        pBar1.Maximum = intMax
        pBar1.Value = 0
        pBar1.Step = 1
    End Sub

#Region " MENSAJE DE AVISOS "
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 3
                Respuesta = MessageBox.Show("Desea borrar todos los registros?", "Cuidado!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Bounds both date pickers by the earliest and latest movement date; any error while
    ''' connecting is ignored and leaves the pickers unchanged.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDCxpFec.ConnectionString = modstrcnnBDCxp
            cnnBDCxpFec.Open()

            strCxp = "SELECT MIN(CxpCdx_Fec) FROM CxpCdx"
            cmdCxp = New SqlCommand(strCxp, cnnBDCxpFec)
            Try
                ' On an empty CxpCdx, MIN returns NULL, CDate fails on DBNull and the date falls
                ' back to today; MAX behaves the same, so both pickers then allow only today.
                datFecha1 = CDate(cmdCxp.ExecuteScalar)
            Catch exc As Exception
                datFecha1 = Today.Date
            End Try

            strCxp = "SELECT MAX(CxpCdx_Fec) FROM CxpCdx"
            cmdCxp = New SqlCommand(strCxp, cnnBDCxpFec)
            Try
                datFecha2 = CDate(cmdCxp.ExecuteScalar)
            Catch exc As Exception
                datFecha2 = Today.Date
            End Try

            dtpFecha1.MinDate = datFecha1
            dtpFecha1.MaxDate = datFecha2
            dtpFecha2.MinDate = datFecha1
            dtpFecha2.MaxDate = datFecha2
            dtpFecha1.Text = datFecha1.ToShortDateString
            dtpFecha2.Text = datFecha2.ToShortDateString

        Catch exc As Exception

        Finally
            cmdCxp.Dispose()
            cnnBDCxpFec.Close()
            cnnBDCxpFec.Dispose()
        End Try

    End Sub

#Region " PREPARA STRING "
    ''' <summary>
    ''' Builds a SQL literal: a blank value becomes the bare word NULL, otherwise quotes are doubled
    ''' and the trimmed text is wrapped, so "O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Nothing or whitespace becomes DBNull so the parameter is sent as SQL NULL; any other value
    ''' is sent trimmed.
    ''' </summary>
    Private Function ValorParametro(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            ValorParametro = DBNull.Value
        Else
            ValorParametro = strValor.Trim
        End If
    End Function
#End Region

    Private Sub Exhibe_grid()
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()

            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDCxp)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If Not (dasDoc Is Nothing) Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDCxp.Close()
            cnnBDCxp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The view and the table rows are walked by the same index, so the balance is written back
    ''' onto the row it was computed for.
    ''' </summary>
    Private Sub Calcular_Saldo()
        'Métodod que calcula los saldos para saber si estan liquidados
        cnnBDCxp.ConnectionString = modstrcnnBDCxp
        cnnBDCxp.Open()

        'Barre cada una de los registros
        For intI = 0 To davDoc.Count - 1
            Try
                'Copia la info en el dataset
                dr1 = dasDoc.Tables("tabDoc").Rows(intI)
                ' aCve is required: if it is null, the conversion fails and the outer handler
                ' marks the row pending and skips it. A missing provider or document key only
                ' becomes an empty string.
                strClave = CStr(dr1.Item("aCve"))
                Try
                    strClavePrv = CStr(dr1.Item("aPrv"))
                Catch exc As Exception
                    strClavePrv = ""
                End Try
                Try
                    strClaveDoc = CStr(dr1.Item("aDoc"))
                Catch exc As Exception
                    strClaveDoc = ""
                End Try
                decCar = CDec(dr1.Item("aImp"))
                datFecVen = CDate(dr1.Item("aVen"))
                'Obtiene los abonos
                Calcular_DebHab()
                'Asigna valores del cursor temporal
                Try
                    ' When no movements match, Rows(0) fails, dr2 becomes Nothing, and reading
                    ' aDeb then fails as well, so the paid amount defaults to 0 and the balance
                    ' equals the full amount.
                    dr2 = dasCdx.Tables("tabCdx").Rows(0)
                Catch exc As Exception
                    dr2 = Nothing
                End Try
                Try
                    decAbo = CDec(dr2.Item("aDeb"))
                Catch exc As Exception
                    decAbo = 0
                End Try
                decSal = decCar - decAbo
            Catch exc As Exception
                dr1.Item("aSta") = 0 'Pendiente
                Continue For
            End Try
            'Actualiza las variables del dataset
            dr1.Item("aAbo") = decAbo
            dr1.Item("aSal") = decSal
            ' aSal keeps the unrounded balance, but the paid test uses two decimals: an amount of
            ' 1500.00 with debits of 1499.996 leaves 0.004, which rounds to 0.00, so the row is
            ' marked paid.
            decSal = Math.Round(decSal, 2)
            If decSal = 0 Then
                dr1.Item("aSta") = 1 'Pagado
            Else
                dr1.Item("aSta") = 0 'Pendiente
            End If
        Next
        cnnBDCxp.Close()
        cnnBDCxp.Dispose()
    End Sub

    Private Sub Calcular_DebHab()
        Try
            ' Only the movements of this installment's key (strClave) are summed; HAVING filters
            ' after grouping, so at most one row comes back.
            strCdx = "SELECT CxpCdx_Doc AS aDoc, CxpCdx_Prv AS aPrv, " & _
            "SUM(CxpCdx_Deb) AS aDeb, " & _
            "SUM(CxpCdx_Hab) AS aHab " & _
            "FROM CxpCdx WHERE CxpCdx_Cve = @Cve GROUP BY CxpCdx_Doc, CxpCdx_Prv " & _
            "HAVING CxpCdx_Prv = @Prv" & _
            " AND CxpCdx_Doc = @Doc"

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxp)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Prv", ValorParametro(strClavePrv))
            dapCdx.SelectCommand.Parameters.AddWithValue("@Doc", ValorParametro(strClaveDoc))
            dapCdx.SelectCommand.Parameters.AddWithValue("@Cve", ValorParametro(strClave))
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only rows that load marked paid and whose aFec lies within both pickers, inclusive.
    ''' Any exception outside Actualiza_datos2 ends the whole loop, but documents already committed
    ''' stay deleted.
    ''' </summary>
    Private Sub IniciarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IniciarToolStripButton.Click
        Respuesta = MessageBox.Show("Desea borrar todos los documentos pagados," & Chr(13) & _
                                    "del " & dtpFecha1.Value.ToShortDateString & _
                                    " al " & dtpFecha2.Value.ToShortDateString & "", _
                                    "Confirmar!", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, _
                                    MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then

            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            Try

                ' The bar is sized to every row, paid or not, because it is stepped once per row
                ' before the paid test.
                intMax = davDoc.Count
                Parametros_ProgressBar()  'Para inicializar los parámetros del ProgressBar

                'Inicia el ciclo para borrar los documentos señalados
                intBor = 0
                For intDoc = 0 To davDoc.Count - 1
                    pBar1.PerformStep()
                    dr1 = dasDoc.Tables("tabDoc").Rows(intDoc)
                    strClave = CStr(dr1.Item("aCve"))
                    If dr1.Item("aSta") = 1 Then
                        If dr1.Item("aFec") >= dtpFecha1.Value And _
                        dr1.Item("aFec") <= dtpFecha2.Value Then
                            ' The document row is removed first and its movements second, both by the
                            ' same key, in one transaction. If either delete fails, both are undone.
                            bolErrBor = False
                            trnCxp = cnnBDCxp.BeginTransaction()
                            strCxp = "DELETE FROM CxpDoc" & _
                            " WHERE CxpDoc_Cve = @Cve"
                            dapCxp.DeleteCommand = New SqlCommand(strCxp, cnnBDCxp)
                            strDatos = strCxp
                            Actualiza_datos2()

                            If Not bolErrBor Then
                                strCxp = "DELETE FROM CxpCdx" & _
                                " WHERE CxpCdx_Cve = @Cve"
                                dapCxp.DeleteCommand = New SqlCommand(strCxp, cnnBDCxp)
                                strDatos = strCxp
                                Actualiza_datos2()
                            End If
                            If bolErrBor Then
                                trnCxp.Rollback()
                            Else
                                trnCxp.Commit()
                                intBor = intBor + 1
                            End If
                            trnCxp = Nothing
                            ' The row is marked pending whether the transaction committed or
                            ' rolled back, so it is not attempted again while the form stays open.
                            dr1.Item("aSta") = 0
                        End If
                    End If
                Next

            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                'Termina cndena y datadapters
                trnCxp = Nothing
                dapCxp.Dispose()
                cnnBDCxp.Close()
                cnnBDCxp.Dispose()
            End Try

            ' strTipo and strActividad are shared values read by Registra_seguridad; the entry is
            ' written even when nothing was deleted or the loop stopped on an error.
            strTipo = "P"
            strActividad = "Proceso automático: Fueron borrados los documentos pagados " & dtpFecha1.Value.ToShortDateString & _
                            " al " & dtpFecha2.Value.ToShortDateString
            Registra_seguridad()

            lblFinProceso.Text = "Fin de proceso..."
            Beep()
            ' intBor counts committed documents only, so a run where every transaction rolled back
            ' reports that none were found.
            If intBor = 0 Then
                MessageBox.Show("No se localizó ningún decumento pagado," & Chr(13) & _
                                "del " & dtpFecha1.Value.ToShortDateString & _
                                " al " & dtpFecha2.Value.ToShortDateString, _
                                "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Fueron borrados " & CStr(intBor) & " documentos.", _
                                "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            Exit Sub
        End If

    End Sub
End Class
End Namespace
