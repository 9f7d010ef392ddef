' Checks whether the accounting interface may be used, and builds an accounting entry in grdCdx2
' for a payables payment or purchase. Conexion_a_Contabilidad first tests the accounting database
' with PruebaConexion_BDCnt. It then reads the parameter row through Leer_ParametrosCnt and sets
' the staCnx, modIntCnx and mIntCnt flags plus the status label. Crear_PolizaContab empties the
' grid schema with Carga_FormatoGrid2 and adds each line through Registra_EnGrid2, which reads the
' form-level fields strCta, strNom, strCon, strRef, decDeb and decHab. Calcula_total2 then totals
' the lines, and Grabar_CdxCnt writes the dataset rows to CntCdx. Every method opens and closes
' its own connection, and results pass only through form fields, so callers must set keys such as
' strClavePol, strClave and strNumPrv before calling.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Namespace TelveNix
Partial Public Class frmCxp_ManBorCdx : Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns an empty string when the accounting connection built from modstrcnnBDCnt opens, and
    ''' otherwise the exception message, so callers test for "" to mean success.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        ' An already open connection counts as success without a new test, which is why the Else
        ' branch also returns "".
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try

                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()

                Return ""

            Catch ex As Exception

                Return ex.Message

            Finally

                ' The Finally block runs after either Return, so the test connection is always
                ' closed and disposed. Each method here assigns ConnectionString again before its
                ' next Open.
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()

            End Try
        Else

            Return ""

        End If

    End Function

    ''' <summary>
    ''' Three checks run in order, and a later check can override an earlier one: the connection
    ''' test, then the audit flag for the operating month, then the manual switch in modVecCom.
    ''' staCnx ends as "1" only when all three pass.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()

        '--- Prueba de Conexion a Base de Datos.

        If PruebaConexion_BDCnt("", "", "") <> "" Then

            lblMsgBD.ForeColor = System.Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Inactivada.  " & Chr(13) & modstrBDCnt)
            staCnx = "0"
            modIntCnx = 0
            '-- Esta variable se usara como bandera para permitir la conta Normal
            mIntCnt = 0
            lblBDCnt.ForeColor = System.Drawing.Color.Red

        Else

            lblMsgBD.ForeColor = System.Drawing.Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Activada.  " & Chr(13) & modstrBDCnt)
            staCnx = "1"
            modIntCnx = 1
            mIntCnt = 1  '-- Bandera
            lblBDCnt.ForeColor = System.Drawing.Color.Green
            Leer_ParametrosCnt()
            ' modVecAud holds one flag character per month, indexed by modMesOpe. For example,
            ' with modMesOpe = 3 and a "1" in the third character, postings are blocked. Only
            ' staCnx drops to "0" here, while modIntCnx and mIntCnt stay at 1.
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                lblMsgBD.ForeColor = System.Drawing.Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Si hay conexión a la Base de Datos, " & Chr(13) & "pero no se permiten movimientos porque" & Chr(13) & "el mes contable está auditado.")
                staCnx = "0"
            End If

        End If

        ' Character 10 of modVecCom set to "0" turns the interface off even when the connection
        ' succeeded. It resets all three flags and overrides both branches above.
        If Mid(modVecCom, 10, 1) = "0" Then 'Habilita/Deshabilita interfase Comisiones
            lblMsgBD.ForeColor = System.Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Inactivada.  " & Chr(13) & modstrBDCnt)
            staCnx = "0"
            modIntCnx = 0
            '-- Esta variable se usara como bandera para permitir la conta Normal
            mIntCnt = 0
            lblBDCnt.ForeColor = System.Drawing.Color.Red
        End If

        ' Copies the final status into modStaCnx for use outside this method.
        modStaCnx = staCnx

    End Sub

    ''' <summary>
    ''' Reads the CntPrm row whose key is strClaveCnt and keeps its third column (ordinal 2) in
    ''' modVecAud. bolExisteRegistro becomes True only when a row was read and that column came back
    ''' as a string. Errors appear in a message box and are not rethrown, so on failure modVecAud
    ''' keeps its previous value.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        '**********************************************************
        '*  Procedimiento: Lectura de la tabla de Parametros      *
        '**********************************************************

        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)

            ' Only cmdCnt is executed. dapCnt receives the same query text but is never filled
            ' here.
            darCnt = cmdCnt.ExecuteReader()

            If darCnt.HasRows Then
                If darCnt.Read() Then
                    Try
                        ' GetString throws on a NULL or non-string column. The inner Catch reports
                        ' it and leaves bolExisteRegistro False.
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch exc As Exception
                        MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If

        Catch exc As Exception

            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)


        Finally
            'SE DESCARGAN LOS DROIVERS Y SE COMPACTA LA MEMORIA
            cmdCnt.Dispose()
            dapCnt.Dispose()
            ' The Nothing check covers a failure that occurs before any reader was assigned to
            ' darCnt.
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()

        End Try

    End Sub

#Region " //----- Poliza Contabilidad" '''''''''''''''''''''''''

    ''' <summary>
    ''' Clears dasCdx2 and refills it with the vwPolCdx query, whose fixed key is intended to return
    ''' only the column structure. The result is an empty table "tblCdx2" bound to grdCdx2, ready
    ''' for Registra_EnGrid2 to add rows.
    ''' </summary>
    Private Sub Carga_FormatoGrid2()
        '-- Carga el grid con solo la estructura
        Try

            dasCdx2.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve='0000000000'"
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCnt)
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
            grdCdx2.DataSource = davCdx2

        Catch exc As Exception

            MessageBox.Show(exc.Message.ToString)

        Finally

            dapCdx2.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()

        End Try

        ' Set outside the Try, so the caption colour changes even when the load fails.
        grdCdx2.CaptionBackColor = Color.Orange

    End Sub

    ''' <summary>
    ''' Loads the lines of the entry identified by strClavePol into a new dataset and binds it to
    ''' grdCdx2. It uses cnnBDOpeCdx, but with the accounting connection string.
    ''' </summary>
    Private Sub Leer_Pol()
        '-- Llena el dataset con el detalle de la poliza seleccionada 
        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDCnt
            cnnBDOpeCdx.Open()

            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve = " & PreparaStr(strClavePol)
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDOpeCdx)

            ' Replacing dasCdx2 with a new DataSet breaks the old binding. Because of that,
            ' davCdx2 and the grid's DataSource are reassigned right after the fill.
            dasCdx2 = New DataSet
            dapCdx2.Fill(dasCdx2, "tblCdx2")

            If Not (dasCdx2 Is Nothing) Then
                davCdx2 = New DataView
                davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
                grdCdx2.DataSource = davCdx2

            End If


        Catch exc As Exception

            MessageBox.Show(exc.Message.ToString)

        Finally

            dapCdx2.Dispose()
            dasCdx2.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()

        End Try

        grdCdx2.CaptionBackColor = Color.Orange

    End Sub

    ''' <summary>
    ''' Totals the aDeb and aHab columns by moving grdCdx2.CurrentRowIndex through each row and
    ''' reading the matching davCdx2 row. For example, rows with debits 1000, 160 and 0 give decDebe
    ''' = 1160. The selection is left on the last row.
    ''' </summary>
    Private Sub Calcula_total2()
        '-- Totaliza columnas del grid
        decDebe = 0
        decHaber = 0
        intReg = davCdx2.Count.ToString

        grdCdx2.CurrentRowIndex = 0
        ' CurrentRowIndex starts at 0 and is advanced after each read. Iteration intI therefore
        ' reads row intI - 1.
        For intI = 1 To intReg
            decDebe = decDebe + CDec(davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aDeb"))
            decHaber = decHaber + CDec(davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aHab"))
            grdCdx2.CurrentRowIndex = intI
        Next

        lblReg2.Text = davCdx2.Count.ToString
        ' The pattern adds thousands separators and two decimals, so 1234.5 shows as "1,234.50".
        lblDebe.Text = Format(decDebe, "#,##0.00").ToString
        lblHaber.Text = Format(decHaber, "#,##0.00").ToString
        grdCdx2.CurrentRowIndex = intReg - 1

    End Sub

    ''' <summary>
    ''' Finds the CxpDoc row for document strClave and supplier strNumPrv and stores its 13th column
    ''' (ordinal 12) in modErp. modErp stays "" when there is no row, the value is not a string, or
    ''' the query fails.
    ''' </summary>
    Private Sub Leer_ModErp()
        '**********************************************************
        '******* DEFINE EL MODULO QUE LLAMO A INTERFASE   *********
        '**********************************************************
        modErp = ""
        Try

            cnnBDCxpPol.ConnectionString = modstrcnnBDCxp
            cnnBDCxpPol.Open()

            strPol = "SELECT * FROM CxpDoc WHERE CxpDoc_Doc = @aDoc AND CxpDoc_Prv = @aPrv"
            cmdPol = New SqlCommand(strPol, cnnBDCxpPol)
            ' If(x, "") sends an empty string instead of Nothing, because AddWithValue would
            ' otherwise leave the parameter without a value.
            cmdPol.Parameters.AddWithValue("@aDoc", If(strClave, ""))
            cmdPol.Parameters.AddWithValue("@aPrv", If(strNumPrv, ""))

            ' This adapter command carries only @aDoc and is never executed here. The reader above
            ' produces the result.
            dapPol.SelectCommand = New SqlCommand(strPol, cnnBDCxpPol)
            dapPol.SelectCommand.Parameters.AddWithValue("@aDoc", If(strClave, ""))

            darPol = cmdPol.ExecuteReader()

            If darPol.HasRows Then
                If darPol.Read Then
                    Try
                        modErp = darPol.GetString(12)
                    Catch ex As Exception
                        modErp = ""
                    End Try
                End If
            End If

        Catch exc As Exception

            MessageBox.Show(exc.Message.ToString)

        Finally

            cmdPol.Dispose()
            dapPol.Dispose()
            If darPol IsNot Nothing Then darPol.Close()
            cnnBDCxpPol.Close()
            cnnBDCxpPol.Dispose()

        End Try

    End Sub


    ''' <summary>
    ''' Sets dtpFechaIni and dtpFechaFin to the earliest and latest CxpCdx_Fec. Each falls back to
    ''' today when the scalar cannot be assigned, for example when an empty table returns NULL.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDCxpFec.ConnectionString = modstrcnnBDCxp
            cnnBDCxpFec.Open()
            strFec = "SELECT MIN(CxpCdx_Fec) FROM CxpCdx"
            cmdFec = New SqlCommand(strFec, cnnBDCxpFec)
            Try
                dtpFechaIni.Value = cmdFec.ExecuteScalar
                datFecha1 = dtpFechaIni.Value
            Catch ex As Exception
                dtpFechaIni.Value = Today.Date
                datFecha1 = Today.Date
            End Try

            strFec = "SELECT MAX(CxpCdx_Fec) FROM CxpCdx"
            cmdFec = New SqlCommand(strFec, cnnBDCxpFec)
            Try
                dtpFechaFin.Value = cmdFec.ExecuteScalar
                datFecha2 = dtpFechaFin.Value
            Catch ex As Exception
                dtpFechaFin.Value = Today.Date
                datFecha2 = Today.Date
            End Try
            ' Limits are applied after the values are set. The start picker may range from the
            ' earliest date to today, and the end picker from the earliest date to the latest
            ' stored date.
            dtpFechaIni.MinDate = dtpFechaIni.Value
            dtpFechaIni.MaxDate = Today.Date
            dtpFechaFin.MinDate = dtpFechaIni.Value
            dtpFechaFin.MaxDate = datFecha2

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cnnBDCxpFec.Close()
            cnnBDCxpFec.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolPagos True when vwCdx has at least one aNat "1" row for document strClave and
    ''' supplier strNumPrv. If either key is Nothing, Trim throws, the error is shown, and bolPagos
    ''' stays False.
    ''' </summary>
    Private Sub Verificar_PagosCxp()
        Try
            bolPagos = False
            cnnBDCxpPag.ConnectionString = modstrcnnBDCxp
            cnnBDCxpPag.Open()
            strPag = "SELECT * FROM vwCdx WHERE aDoc = " & PreparaStr(strClave.Trim) _
                   & " AND aPrv = " & PreparaStr(strNumPrv.Trim) _
                   & " AND aNat = " & PreparaStr("1")
            cmdPag = New SqlCommand(strPag, cnnBDCxpPag)
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDCxpPag)
            darPag = cmdPag.ExecuteReader()

            If darPag.HasRows() Then
                If darPag.Read() Then
                    bolPagos = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdPag.Dispose()
            dapPag.Dispose()
            If darPag IsNot Nothing Then darPag.Close()
            cnnBDCxpPag.Close()
            cnnBDCxpPag.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads every aNat "1" row of vwCdx for entry strClavePol into datPag and davPag. bolPagos is
    ''' reset to False and is not set again here.
    ''' </summary>
    Private Sub Leer_Pagos()
        Try
            bolPagos = False
            cnnBDCxpPag.ConnectionString = modstrcnnBDCxp
            cnnBDCxpPag.Open()
            strPag = "SELECT * FROM vwCdx WHERE aPol = " & PreparaStr(strClavePol.Trim) & " AND aNat = " & PreparaStr("1")
            dapPag.SelectCommand = New SqlCommand(strPag, cnnBDCxpPag)
            dasPag = New DataSet
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")
            If Not (dasPag Is Nothing) Then
                davPag = New DataView
                davPag = dasPag.Tables("tabPag").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapPag.Dispose()
            dasPag.Dispose()
            cnnBDCxpPag.Close()
            cnnBDCxpPag.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the entry lines from scratch according to strNatu. "0" posts a payment (debit
    ''' supplier, credit bank, then an optional IVA transfer). "1" posts a purchase (debit warehouse
    ''' net, debit IVA, credit supplier gross). Every line shares the description in strCon and an
    ''' empty reference.
    ''' </summary>
    Private Sub Crear_PolizaContab()

        Carga_FormatoGrid2()  '-- Borra los detalles de la poliza
        strCtaIva = modCtaIva
        strNomIva = modNomCtaIva
        bolNuevoCdx = True
        modConcContab = ""
        strCon = txtDesX.Text
        ' Cut to 150 characters to match the 150-character @aDes parameter that Grabar_CdxCnt
        ' uses.
        If Len(strCon) > 150 Then
            strCon = Mid(strCon, 1, 150)
        End If
        strRef = ""
        decDif = 0
        '-- Asientos en Contabilidad solo cargos (compras)y abonos (pagos )
        Select Case strNatu
            Case "0"
                '-- Cargamos al proveedor
                strCta = strCtaPrv
                strNom = strNomPrv
                ' txtImp.Text is converted implicitly to Decimal. Non-numeric text throws here,
                ' and this method does not catch it.
                decDeb = txtImp.Text
                decHab = 0
                Registra_EnGrid2()
                '-- Abonamos a Bancos
                strCta = strCtaContab
                strNom = strNombreBanco.Trim & ", CTA " & strCuentaBanco.Trim
                decDeb = 0
                decHab = txtImp.Text
                Registra_EnGrid2()

                ' Position 8 of modVecCxp enables the IVA breakdown for paid documents. Position
                ' 13 chooses between summing several partially paid documents and using the single
                ' current document.
                If Mid(modVecCxp, 8, 1) = "1" Then
                    '-- A LOS DOCUMENTOS PAGADOS SE LES HACE EL DESGLOSE DEL IVA
                    '-- DETERMINAMOS 1) DOCUMENTOS PAGADOS Y 2) PARCIALIDADES PAGADAS

                    If Mid(modVecCxp, 13, 1) = "1" Then  '-- SI LOS DOCUMENTOS SON PARCIALIDADES

                        decTotIvaX = 0
                        decTotDoc = 0
                        ' The grid is bound to modDavDoc only so its CurrentRowIndex can step
                        ' through the documents, the same way Calcula_total2 walks rows.
                        grdDoc.DataSource = modDavDoc
                        If modDavDoc.Count > 0 Then
                            grdDoc.CurrentRowIndex = 0
                        End If
                        For intI = 0 To modDavDoc.Count - 1
                            Try
                                ' The empty Catch blocks keep the previous strClave and strDoc
                                ' when a column is missing or cannot be converted.
                                strClave = modDavDoc.Item(grdDoc.CurrentRowIndex).Item("aCve")
                            Catch exc As Exception
                            End Try
                            Try
                                strDoc = modDavDoc.Item(grdDoc.CurrentRowIndex).Item("aDoc")
                            Catch exc As Exception
                            End Try
                            Try
                                decDeb = modDavDoc.Item(grdDoc.CurrentRowIndex).Item("aPago")
                            Catch exc As Exception
                                decDeb = 0
                            End Try
                            ' Only documents with a positive payment add their total (decImpX) and
                            ' their IVA from Leer_Iva (decIvaX) to the running sums.
                            If decDeb > 0 Then
                                ' strDoc is reused here: it held the document number and now holds
                                ' the query text for Leer_Doc.
                                strDoc = "SELECT * FROM vwDoc WHERE aDoc = " & PreparaStr(strDoc) _
                                       & " AND aPrv = " & PreparaStr(txtPrv.Text)
                                Leer_Doc()
                                'decImpX -- Se usara para dividir proporcionalmente el iva del pago parcial
                                decTotDoc = decTotDoc + decImpX
                                '-- Lectura del CxpCdx   -- Se obtiene el iva neto del Documento
                                Leer_Iva()
                                decTotIvaX = decTotIvaX + decIvaX
                            End If

                            grdDoc.CurrentRowIndex = intI + 1
                        Next

                        '-- Porcentaje de Iva Pagado
                        If decTotDoc > 0 Then
                            ' Gives the IVA rate over the net amount. For example, a total of 1160
                            ' with IVA 160 gives 160 / (1160 - 160) = 0.16.
                            decPivaX = decTotIvaX / (decTotDoc - decTotIvaX)
                        Else
                            decPivaX = 0
                        End If

                        '-- Iva Pagado
                        decIvaX = decTotIvaX
                        ' When the documents' total differs from the paid amount decImp, IVA is
                        ' prorated from the rate. For example, decImp = 580 at 0.16 gives 580 -
                        ' 580 / 1.16 = 80.
                        If decTotDoc <> decImp Then
                            If decIvaX > 0 Then
                                decIvaX = decImp - (decImp / (1 + decPivaX))
                            End If
                        End If

                        ' The same decIvaX is debited to modCtaIva2 and credited to modCtaIva, so
                        ' the entry stays balanced. This branch also posts negative amounts, while
                        ' the single-document branch posts only positive ones.
                        If decIvaX <> 0 Then
                            '-- Se carga el Iva Acreditable de manera negativa.
                            strCta = modCtaIva2
                            strNom = modNomCtaIva2
                            decDeb = decIvaX
                            decHab = 0
                            Registra_EnGrid2()
                            '-- Abonamos a Iva Acreditable
                            strCta = modCtaIva
                            strNom = modNomCtaIva
                            decDeb = 0
                            decHab = decIvaX
                            Registra_EnGrid2()
                        End If

                    Else

                        '-- Lectura del CxpCdx   -- Se obtiene el iva neto del Documento
                        Leer_Iva()
                        '-- Obtenemos el total del documento 
                        decTotDoc = decImpX
                        ' Single-document case: decImpX supplies the document total and Leer_Iva
                        ' supplies decIvaX. The rate and the proration then follow the same
                        ' formulas as the multi-document branch.
                        If decTotDoc > 0 Then
                            decPivaX = (decIvaX / (decTotDoc - decIvaX))
                        Else
                            decPivaX = 0
                        End If
                        If decTotDoc <> decImp Then
                            If decIvaX > 0 Then
                                decIvaX = decImp - (decImp / (1 + decPivaX))
                            End If
                        End If
                        '---

                        If decIvaX > 0 Then
                            '-- Se carga el Iva Acreditable de manera negativa.
                            strCta = modCtaIva2
                            strNom = modNomCtaIva2
                            decDeb = decIvaX
                            decHab = 0
                            Registra_EnGrid2()
                            '-- Abonamos a Iva Acreditable
                            strCta = modCtaIva
                            strNom = modNomCtaIva
                            decDeb = 0
                            decHab = decIvaX
                            Registra_EnGrid2()
                        End If

                    End If

                End If

                decDif = 0

            Case "1"
                '-- Se va a cargar a Almacenes el importe sin Iva y el Iva por separado
                strCta = strCtaAlm
                strNom = strNomCtaAlm
                If modPiva <> 0 Then
                    decCgo = CDec(txtImp.Text) / (1 + (modPiva / 100))
                Else
                    ' With a zero rate the full amount goes to the warehouse, and an IVA line of 0
                    ' is still added.
                    decCgo = txtImp.Text
                End If
                decDeb = decCgo
                decHab = 0
                Registra_EnGrid2()
                strCta = modCtaIva
                strNom = modNomCtaIva
                decIva = decCgo * (modPiva / 100)
                decDeb = decIva
                decHab = 0
                Registra_EnGrid2()
                '-- Abonamos al proveedor el importe mas el Iva
                strCta = strCtaPrv
                strNom = strNomPrv
                decDeb = 0
                decHab = decCgo + decIva
                Registra_EnGrid2()
                decDif = 0

        End Select

        ' Refreshes the record count and the debit and credit totals shown under the grid.
        Calcula_total2()

    End Sub

    ''' <summary>
    ''' Appends one row to davCdx2 from the shared fields, which callers must set before every call.
    ''' EndEdit commits the row into tblCdx2 as an added row, so Grabar_CdxCnt later inserts it.
    ''' </summary>
    Private Sub Registra_EnGrid2()
        '-- Si es Nuevo Registro
        If bolNuevoCdx = True Then

            Try

                Dim dator2 As DataRowView = davCdx2.AddNew()
                dator2.BeginEdit()
                dator2("aCta") = strCta.Trim
                dator2("aNom") = strNom.Trim
                dator2("aDes") = strCon.Trim
                dator2("aDeb") = decDeb
                dator2("aHab") = decHab
                dator2("aRef") = strRef.Trim
                dator2.EndEdit()

            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            Finally
            End Try

        Else

            Try

            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString)
            Finally
            End Try


        End If

        ' Reset to True after every call, so each later call also adds a new row.
        bolNuevoCdx = True

    End Sub

    ''' <summary>
    ''' Reads the first CntCdx line with key strPolX and account modCtaIva and takes its seventh
    ''' column (ordinal 6) as decIvaX. The result is 0 when there is no such line or the value is
    ''' NULL or not decimal.
    ''' </summary>
    Private Sub Leer_Iva()
        decIvaX = 0
        Try

            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strPrm = "SELECT * FROM CntCdx WHERE CntCdx_Clave = " & PreparaStr(strPolX) & " AND CntCdx_Cta = " & PreparaStr(modCtaIva)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)

            darCnt = cmdCnt.ExecuteReader()

            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        decIvaX = darCnt.GetDecimal(6)
                    Catch ex As Exception
                        decIvaX = 0
                    End Try
                End If
            End If

        Catch exc As Exception

            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)


        Finally
            'SE DESCARGAN LOS DROIVERS Y SE COMPACTA LA MEMORIA
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Builds the DELETE text for entry strClavePol, sets it as the adapter's DeleteCommand, and
    ''' copies the text into strDatos. No command is executed and no connection is opened here.
    ''' </summary>
    Private Sub Borrar_Cdx()
        Try
            strCdx = "DELETE CntCdx WHERE CntCdx_Clave = " & PreparaStr(strClavePol)
            dapCdx.DeleteCommand = New SqlCommand(strCdx, cnnBDCnt)
            strDatos = strCdx
            dapCdx.Dispose()

        Catch exc As Exception

            MessageBox.Show(exc.Message.ToString)

        Finally

            dapCdx.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Sets up insert, update and delete commands whose parameters take their values from the
    ''' aCta..aHab and aCon columns, then sends the dataset's changes through dapCdx2. Added rows
    ''' become inserts, modified rows become updates keyed by aCon, and deleted rows become deletes.
    ''' </summary>
    Private Sub Grabar_CdxCnt()
        'SE CREA EL COMANDO PARA INSERTAR
        Try

            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()


            'SE CREA EL COMANDO PARA INSERTAR
            Dim cmdIns As SqlCommand = New SqlCommand("" _
            & "Insert CntCdx " _
            & "(CntCdx_Clave,CntCdx_Cta,CntCdx_Nom,CntCdx_Des,CntCdx_Ref,CntCdx_Deb,CntCdx_Hab) " _
            & "values (" & PreparaStr(strClavePol) & ",@aCta,@aNom,@aDes,@aRef,@aDeb,@aHab)")
            ' The fourth argument names the source column, so each row's value fills the parameter
            ' at Update time. The sizes limit the character fields to 19, 100, 150 and 8.
            cmdIns.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            cmdIns.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            cmdIns.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            cmdIns.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef")
            cmdIns.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            cmdIns.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")
            cmdIns.Connection = cnnBDCntCdx
            dapCdx2.InsertCommand = cmdIns

            'SE CREA EL COMANDO PARA ACTUALIZAR
            Dim cmdAct As SqlCommand = New SqlCommand("" _
            & "Update CntCdx " _
            & "Set CntCdx_Clave = " & PreparaStr(strClavePol) & ", " _
            & "CntCdx_Cta = @aCta, " _
            & "CntCdx_Nom = @aNom, " _
            & "CntCdx_Des = @aDes, " _
            & "CntCdx_Ref = @aRef, " _
            & "CntCdx_Deb = @aDeb, " _
            & "CntCdx_Hab = @aHab " _
            & "Where CntCdx_Con=@aCon")
            ' aCon identifies the stored line. Rows loaded by Leer_Pol carry it, while rows added
            ' by Registra_EnGrid2 are inserted rather than updated.
            cmdAct.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdAct.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            cmdAct.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            cmdAct.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            cmdAct.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef")
            cmdAct.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            cmdAct.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")
            cmdAct.Connection = cnnBDCntCdx
            dapCdx2.UpdateCommand = cmdAct

            'SE CREA EL COMANDO PARA BORRAR (ESTE NO SE USA)
            Dim cmdDel As SqlCommand = New SqlCommand("" _
            & "Delete CntCdx " _
            & "Where CntCdx_Con=@aCon")
            cmdDel.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            cmdDel.Connection = cnnBDCntCdx
            dapCdx2.DeleteCommand = cmdDel

            ' Runs one command per changed row on the open cnnBDCntCdx connection. An error is
            ' shown in a message box, and rows not yet sent keep their pending state.
            dapCdx2.Update(dasCdx2, "TblCdx2")


        Catch exc As Exception

            MessageBox.Show(exc.Message.ToString)


        Finally

            dapCdx2.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Shows the wait cursor while the filters are reset and the grid is rebuilt and processed,
    ''' then restores the default cursor.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_filtros()
        Exhibe_grid()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub


End Class
End Namespace
