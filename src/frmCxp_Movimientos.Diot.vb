Imports System.Data.OleDb
Imports System.Windows.Forms
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine


Namespace TelveNix
Partial Public Class frmCxp_Movimientos
    Inherits System.Windows.Forms.Form


#Region "Declaración de Rutinas"


    Private Sub Grabar_Diot()
        ' The date is kept as an eight-digit yyyyMMdd string, and Grabar_Diot2 writes it into each
        ' DotDoc row.
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        ' Both cases use the same key scheme. Type "0" rows hold an invoice's amounts and are
        ' keyed "0"+provider+document. Type "1" rows record a payment against such an invoice and
        ' are keyed "1"+provider+document. A payment writes a type "1" row only when Leer_Fac
        ' finds the invoice's type "0" row. A payment on a document never saved as an invoice
        ' therefore writes nothing here.
        Select Case strNatu
            Case "0"
                ' A payment spread over documents (option 13, as Grabar_Doc decides): modDavDoc is
                ' not this payment's otherwise, and is Nothing until a first spread.
                If Mid(modVecCxp, 13, 1) = "1" Then
                    ' The loop reads rows through the grid's current row index, not through
                    ' intDocs. So the index is reset to the first row here and advanced at the
                    ' bottom of each pass, and the two must stay in step for each view row to be
                    ' visited once.
                    grdDoc.CurrentRowIndex = 0
                    For intDocs = 0 To modDavDoc.Count - 1
                        Try
                            ' Grabar_Doc builds keys as provider & document & number. Dropping the
                            ' last two trimmed characters and prefixing "0" turns such a key into
                            ' an invoice DIOT key, e.g. "P01F12301" becomes "0P01F123". A key of
                            ' two characters or fewer is kept as it is, without the prefix.
                            strClave = modDavDoc(grdDoc.CurrentRowIndex)("aCve")
                            If Len(strClave.Trim) > 2 Then
                                strClave = "0" & Mid(strClave, 1, Len(strClave.Trim) - 2)
                            End If
                        Catch ex As Exception
                            strClave = ""
                        End Try
                        Try
                            ' Each column is read inside its own Try. A missing or null value
                            ' becomes empty text or zero instead of stopping the loop over the
                            ' remaining rows.
                            strDoc = modDavDoc(grdDoc.CurrentRowIndex)("aDoc")
                        Catch ex As Exception
                            strDoc = ""
                        End Try
                        Try
                            strNum = modDavDoc(grdDoc.CurrentRowIndex)("aNum")
                        Catch ex As Exception
                            strNum = ""
                        End Try
                        Try
                            decTot = modDavDoc(grdDoc.CurrentRowIndex)("aPago")
                        Catch ex As Exception
                            decTot = 0
                        End Try
                        ' A zero or negative payment amount, including one that failed to read,
                        ' skips the row entirely.
                        If decTot > 0 Then
                            ' Leer_Fac loads the invoice's amounts into the shared decimal fields
                            ' and its stored document key into strCveDoc. Asignar_Valores then
                            ' works on those same fields before the type "1" row is written from
                            ' them.
                            Leer_Fac()
                            If bolExisteDoc = True Then
                                ' Len of a non-empty key is non-zero and so counts as True, while
                                ' an empty stored key skips the row. Leer_Fac's fallback value "0"
                                ' still passes this test.
                                If Len(strCveDoc) Then
                                    Asignar_Valores()
                                    strTip = "1"
                                    strClave = "1" + txtPrv.Text.Trim + strCveDoc.Trim
                                    Grabar_Diot2()
                                End If
                            End If
                        End If
                        ' Moves the grid to the next view row for the following pass.
                        grdDoc.CurrentRowIndex = intDocs + 1
                    Next
                Else
                    ' Without option 13 the payment applies to the single document in txtDoc, so
                    ' the invoice key is built directly from the form.
                    strTip = "0"
                    strClave = "0" + txtPrv.Text.Trim + txtDoc.Text.Trim
                    Leer_Fac()
                    ' strCveDoc is replaced by the typed document, so the payment row references
                    ' the document as entered rather than the key Leer_Fac read.
                    strCveDoc = txtDoc.Text
                    If bolExisteDoc = True Then
                        Try
                            ' Non-numeric amount text gives a zero total rather than aborting the
                            ' save.
                            decTot = CDec(txtImp.Text)
                        Catch ex As Exception
                            decTot = 0
                        End Try
                        ' The first retention choice enables printing and uses Asignar_Valores.
                        ' Any other choice disables printing and uses Asignar_Valores2. In both
                        ' cases Asignar_Valores runs again before the row is written.
                        If cmbRet.SelectedIndex = 0 Then
                            ImprimirToolStripButton.Enabled = True
                            Asignar_Valores()
                        Else
                            ImprimirToolStripButton.Enabled = False
                            Asignar_Valores2()
                        End If
                        Asignar_Valores()
                        strTip = "1"
                        strClave = "1" + txtPrv.Text.Trim + txtDoc.Text.Trim
                        Grabar_Diot2()
                    End If

                End If
            ' For an invoice, the type "0" row is written only when Leer_Fac finds no row with the
            ' same key. Saving the same provider and document again therefore adds no second row.
            Case "1"
                strTip = "0"
                strClave = "0" + txtPrv.Text.Trim + txtDoc.Text.Trim
                Leer_Fac()
                strCveDoc = txtDoc.Text
                If bolExisteDoc = False Then
                    Try
                        decTot = CDec(txtImp.Text)
                    Catch ex As Exception
                        decTot = 0
                    End Try
                    Asignar_Valores2()
                    strTip = "0"
                    strClave = "0" + txtPrv.Text.Trim + txtDoc.Text.Trim
                    ' The row is inserted only when decVaTot is positive after Asignar_Valores2,
                    ' so an invoice whose domestic total is zero or negative is not written.
                    If decVaTot > 0 Then
                        Grabar_Diot2()
                    End If

                End If
        End Select
    End Sub

    ''' <summary>
    ''' Inserts one DotDoc row from the shared fields as 41 positional values with no column list,
    ''' so their order must match the table's columns. Leer_Fac reads the same layout back by
    ''' ordinal: the document key at 3, decVa15 at 6 and decIvaDevDsc at 38. Moving a value here
    ''' shifts what Leer_Fac loads.
    ''' </summary>
    Private Sub Grabar_Diot2()
        Try
            strDot = "INSERT INTO DotDoc VALUES (" & _
            PreparaStr(strClave) & "," & _
            PreparaStr(strTip) & "," & _
            PreparaStr(txtPrv.Text.Trim) & "," & _
            PreparaStr(strCveDoc.Trim) & "," & _
            PreparaStr(strFechaG) & "," & _
            PreparaStr(decDed) & "," & _
            PreparaStr(decVa15) & "," & _
            PreparaStr(decIva15) & "," & _
            PreparaStr(decIvaNa15) & "," & _
            PreparaStr(decVa10) & "," & _
            PreparaStr(decIva10) & "," & _
            PreparaStr(decIvaNa10) & "," & _
            PreparaStr(decVa0) & "," & _
            PreparaStr(decIva0) & "," & _
            PreparaStr(decIvaNa0) & "," & _
            PreparaStr(decVaEx) & "," & _
            PreparaStr(decIvaEx) & "," & _
            PreparaStr(decIvaNaEx) & "," & _
            PreparaStr(decVaTot) & "," & _
            PreparaStr(decIvaTot) & "," & _
            PreparaStr(decIvaNaTot) & "," & _
            PreparaStr(decIvaRet) & "," & _
            PreparaStr(decOtrRet) & "," & _
            PreparaStr(decVaIm15) & "," & _
            PreparaStr(decIvaIm15) & "," & _
            PreparaStr(decIvaNaIm15) & "," & _
            PreparaStr(decVaIm10) & "," & _
            PreparaStr(decIvaIm10) & "," & _
            PreparaStr(decIvaNaIm10) & "," & _
            PreparaStr(decVaIm0) & "," & _
            PreparaStr(decIvaIm0) & "," & _
            PreparaStr(decIvaNaIm0) & "," & _
            PreparaStr(decVaImEx) & "," & _
            PreparaStr(decIvaImEx) & "," & _
            PreparaStr(decIvaNaImEx) & "," & _
            PreparaStr(decVaImTot) & "," & _
            PreparaStr(decIvaImTot) & "," & _
            PreparaStr(decIvaNaImTot) & "," & _
            PreparaStr(decIvaDevDsc) & "," & _
            PreparaStr("CXP") & "," & _
            PreparaStr(strClavePol) & ")"

            ' The adapter's InsertCommand is only assigned here. The statement actually runs
            ' through strDatos in Actualiza_datosDot, which opens and closes its own connection.
            ' Failures there are shown and swallowed, so this Catch only reports errors raised
            ' while building the text.
            dapDot.InsertCommand() = New SqlClient.SqlCommand(strDot, cnnBDDot)
            strDatos = strDot
            Actualiza_datosDot()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDot.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sets bolExisteDoc when a DotDoc row matches the form's provider, the form's document and the
    ''' type in strTip, which the caller must set beforehand. No amounts are loaded. The connection
    ''' is opened on each call and closed and disposed in Finally.
    ''' </summary>
    Private Sub Leer_DocDot()
        Try
            bolExisteDoc = False
            cnnBDDotDoc.ConnectionString = modstrcnnBDDot
            cnnBDDotDoc.Open()

            strDoc = "SELECT * FROM DotDoc " & _
                    "WHERE DotDoc_Prv = " & PreparaStr(txtPrv.Text.Trim) & " AND " & _
                    "DotDoc_Doc = " & PreparaStr(txtDoc.Text.Trim) & " AND " & _
                    "DotDoc_Tip = " & PreparaStr(strTip)

            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDDotDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDDotDoc)
            darDoc = cmdDoc.ExecuteReader

            'Buscar si ya existe el documento 
            If darDoc.HasRows Then
                ' HasRows alone is not relied on; a row must actually be read before the document
                ' counts as existing.
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDDotDoc.Close()
            cnnBDDotDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The test after the body runs it for intJ 0, 1, 2 and 3. So exactly four entries of decSubDot
    ''' and decIvaDot are zeroed, and both arrays need at least four elements.
    ''' </summary>
    Private Sub Inicializar_SubDot()
        intJ = 0
        Do
            decSubDot(intJ) = 0
            decIvaDot(intJ) = 0
            intJ = intJ + 1
        Loop Until intJ > 3
    End Sub

    ''' <summary>
    ''' Runs the statement left in strDatos against the DIOT database (modstrcnnBDDot) through
    ''' cnnBDOpe. Errors are shown with Err.Number and not rethrown, so the caller cannot tell
    ''' whether the insert succeeded.
    ''' </summary>
    Private Sub Actualiza_datosDot()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDDot
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos" & ":" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a DotDoc row by the full key in strClave and copies its amounts into the shared
    ''' fields. Most amounts also get a copy in the matching x-suffixed field. When no row matches,
    ''' bolExisteDoc stays False and the amount fields keep whatever they held before, so callers
    ''' must test bolExisteDoc before using them.
    ''' </summary>
    Private Sub Leer_Fac()
        Try
            intSel = 0
            bolExisteDoc = False
            cnnBDDotDocFac.ConnectionString = modstrcnnBDDot
            cnnBDDotDocFac.Open()

            strDocFac = "SELECT * FROM DotDoc " & _
                         "WHERE DotDoc_Cve = " & PreparaStr(strClave)

            cmdDocFac = New SqlClient.SqlCommand(strDocFac, cnnBDDotDocFac)
            dapDocFac.SelectCommand = New SqlClient.SqlCommand(strDocFac, cnnBDDotDocFac)
            darDocFac = cmdDocFac.ExecuteReader

            'Buscar si ya existe el documento 
            If darDocFac.HasRows Then
                If darDocFac.Read Then
                    Try
                        ' Columns are read one Try at a time, so a null or wrong-typed value falls
                        ' back to zero without losing the other columns.
                        strCveDoc = darDocFac.GetString(3).Trim
                    Catch ex As Exception
                        ' The integer 0 is stored as the text "0". That key is non-empty, so
                        ' Grabar_Diot's length test accepts it.
                        strCveDoc = 0
                    End Try
                    Try
                        decVa15 = CDec(darDocFac.GetDecimal(6))
                    Catch ex As Exception
                        decVa15 = 0
                    End Try
                    decVa15x = decVa15
                    Try
                        decIva15 = CDec(darDocFac.GetDecimal(7))
                    Catch ex As Exception
                        decIva15 = 0
                    End Try
                    decIva15x = decIva15

                    Try
                        decVa10 = CDec(darDocFac.GetDecimal(9))
                    Catch ex As Exception
                        decVa10 = 0
                    End Try
                    decVa10x = decVa10
                    Try
                        decIva10 = CDec(darDocFac.GetDecimal(10))
                    Catch ex As Exception
                        decIva10 = 0
                    End Try
                    decIva10x = decIva10

                    Try
                        decVa0 = CDec(darDocFac.GetDecimal(12))
                    Catch ex As Exception
                        decVa0 = 0
                    End Try
                    decVa0x = decVa0
                    Try
                        decVaEx = CDec(darDocFac.GetDecimal(15))
                    Catch ex As Exception
                        decVaEx = 0
                    End Try
                    decVaExx = decVaEx
                    Try
                        decVaTot = CDec(darDocFac.GetDecimal(18))
                    Catch ex As Exception
                        decVaTot = 0
                    End Try
                    decVaTotx = decVaTot
                    Try
                        decIvaTot = CDec(darDocFac.GetDecimal(19))
                    Catch ex As Exception
                        decIvaTot = 0
                    End Try
                    decIvaTotx = decIvaTot
                    Try
                        ' The two retentions get no x-suffixed copy, unlike the amounts around
                        ' them.
                        decIvaRet = CDec(darDocFac.GetDecimal(21))
                    Catch ex As Exception
                        decIvaRet = 0
                    End Try

                    Try
                        decOtrRet = CDec(darDocFac.GetDecimal(22))
                    Catch ex As Exception
                        decOtrRet = 0
                    End Try

                    Try
                        decVaIm15 = CDec(darDocFac.GetDecimal(23))
                    Catch ex As Exception
                        decVaIm15 = 0
                    End Try
                    decVaIm15x = decVaIm15
                    Try
                        decIvaIm15 = CDec(darDocFac.GetDecimal(24))
                    Catch ex As Exception
                        decIvaIm15 = 0
                    End Try
                    decIvaIm15x = decIvaIm15
                    Try
                        decIvaNaIm15 = CDec(darDocFac.GetDecimal(25))
                    Catch ex As Exception
                        decIvaNaIm15 = 0
                    End Try
                    decIvaNaIm15x = decIvaNaIm15
                    Try
                        decVaIm10 = CDec(darDocFac.GetDecimal(26))
                    Catch ex As Exception
                        decVaIm10 = 0
                    End Try
                    decVaIm10x = decVaIm10
                    Try
                        decIvaIm10 = CDec(darDocFac.GetDecimal(27))
                    Catch ex As Exception
                        decIvaIm10 = 0
                    End Try
                    decIvaIm10x = decIvaIm10
                    Try
                        decIvaNaIm10 = CDec(darDocFac.GetDecimal(28))
                    Catch ex As Exception
                        decIvaNaIm10 = 0
                    End Try
                    decIvaNaIm10x = decIvaNaIm10
                    Try
                        decVaIm0 = CDec(darDocFac.GetDecimal(29))
                    Catch ex As Exception
                        decVaIm0 = 0
                    End Try
                    decVaIm0x = decVaIm0
                    Try
                        decIvaIm0 = CDec(darDocFac.GetDecimal(30))
                    Catch ex As Exception
                        decIvaIm0 = 0
                    End Try
                    decIvaIm0x = decIvaIm0
                    Try
                        decIvaNaIm0 = CDec(darDocFac.GetDecimal(31))
                    Catch ex As Exception
                        decIvaNaIm0 = 0
                    End Try
                    decIvaNaIM0x = decIvaNaIm0
                    Try
                        decVaImEx = CDec(darDocFac.GetDecimal(32))
                    Catch ex As Exception
                        decVaImEx = 0
                    End Try
                    decVaImExx = decVaImEx
                    Try
                        decIvaImEx = CDec(darDocFac.GetDecimal(33))
                    Catch ex As Exception
                        decIvaImEx = 0
                    End Try
                    decIvaImExx = decIvaImEx
                    Try
                        decIvaNaImEx = CDec(darDocFac.GetDecimal(34))
                    Catch ex As Exception
                        decIvaNaImEx = 0
                    End Try
                    decIvaNaImExx = decIvaNaImEx
                    Try
                        decVaImTot = CDec(darDocFac.GetDecimal(35))
                    Catch ex As Exception
                        decVaImTot = 0
                    End Try
                    decVaImTotx = decVaImTot
                    Try
                        decIvaImTot = CDec(darDocFac.GetDecimal(36))
                    Catch ex As Exception
                        decIvaImTot = 0
                    End Try
                    decIvaImTotx = decIvaImTot
                    Try
                        decIvaNaImTot = CDec(darDocFac.GetDecimal(37))
                    Catch ex As Exception
                        decIvaNaImTot = 0
                    End Try
                    decIvaNaImTotx = decIvaNaImTot
                    Try
                        decIvaDevDsc = CDec(darDocFac.GetDecimal(38))
                    Catch ex As Exception
                        decIvaDevDsc = 0
                    End Try
                    decIvaDevDscx = decIvaDevDsc
                    ' The document total uses the domestic amounts when decVaTot is positive and
                    ' the import amounts otherwise, less both retentions. For example, 1000 + 160
                    ' - 106.67 - 100 gives 953.33. Calcular_Pagos subtracts the payments from this
                    ' figure.
                    If decVaTot > 0 Then
                        decTotDoc = ((decVaTot + decIvaTot) - decIvaRet) - decOtrRet
                    Else
                        decTotDoc = ((decVaImTot + decIvaImTot) - decIvaRet) - decOtrRet
                    End If
                    bolExisteDoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDocFac.Dispose()
            dapDocFac.Dispose()
            If darDocFac IsNot Nothing Then darDocFac.Close()
            cnnBDDotDocFac.Close()
            cnnBDDotDocFac.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The open balance decSal is decTotDoc, as left by the last Leer_Fac, minus the sum of aTot
    ''' over the vwCdx rows for the form's provider and document. For example, 953.33 - 500 gives
    ''' 453.33.
    ''' </summary>
    Private Sub Calcular_Pagos()
        Carga_Pagos()
        strClavePrv = txtPrv.Text.Trim
        strClaveDoc = txtDoc.Text.Trim
        strFilPrv = "(aPrv = " & PreparaStr(strClavePrv) & ")"
        strFilDoc = "(aDoc = " & PreparaStr(strClaveDoc) & ")"

        strFiltro = strFilPrv & " AND " & strFilDoc

        Try
            ' Compute filters the in-memory table that Carga_Pagos just loaded. With no matching
            ' rows it returns DBNull, which fails to convert to Decimal and lands in the Catch. A
            ' document with no payments therefore counts as zero paid.
            decPag = datCdx.Compute("SUM(aTot)", strFiltro)
        Catch ex As Exception
            decPag = 0
        End Try

        decSal = decTotDoc - decPag

    End Sub

    ''' <summary>
    ''' Loads the whole vwCdx view from the DIOT database into datCdx and leaves filtering by
    ''' provider and document to Calcular_Pagos. Disposing the DataSet in Finally does not empty its
    ''' tables, so datCdx stays readable.
    ''' </summary>
    Private Sub Carga_Pagos()
        Try

            cnnBDCdx.ConnectionString = modstrcnnBDDot
            cnnBDCdx.Open()

            strCdx = "SELECT * FROM vwCdx "

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try

    End Sub

#End Region

End Class
End Namespace
