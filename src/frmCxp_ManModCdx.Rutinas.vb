' Manages accounts-payable documents on a form. Exhibe_grid loads the vwCdx view into grdDoc,
' Exhibe_Totales sums its debit and credit columns, and the Leer_ routines read one supplier or
' document row into form fields. Write routines take no SQL arguments: callers put the statement
' in strDatos, then call Actualiza_datos for the payables database or Actualiza_datosCnt for the
' accounting one. Grabar_poliza saves a CntPol entry keyed by strClavePol in a fixed order: it
' updates the entry, deletes its CntCdx lines, then re-sends the rows held in dasCdx2.
' Conexion_a_Contabilidad sets modStaCnx, which Inicializa_Registro checks before reloading the
' lines grid.
Namespace TelveNix
Partial Public Class frmCxp_ManModCdx
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Errors are caught and their message is shown to the user.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            'rutina que agrega, actualiza o borra datos en bd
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
    ''' <summary>
    ''' Disables the document grid and the new and insert buttons together, so neither the selected
    ''' row nor a new record can be started from them.
    ''' </summary>
    Private Sub Inactivar_campos()
        grdDoc.Enabled = False
        NuevoToolStripButton.Enabled = False
        InsertarToolStripButton.Enabled = False
    End Sub
    ''' <summary>
    ''' Copies aDoc, aNum, aPrv and aNom (trimmed) and the aHab amount of the grid's current row
    ''' into the mod fields. The grid is bound to davDoc, so CurrentRowIndex addresses the same row
    ''' in the view, and a current row must exist.
    ''' </summary>
    Private Sub Asigna_campos()
        modClaveDoc = davDoc.Item(grdDoc.CurrentRowIndex()).Item("aDoc").ToString.Trim
        modClaveNum = davDoc.Item(grdDoc.CurrentRowIndex()).Item("aNum").ToString.Trim
        modClavePrv = davDoc.Item(grdDoc.CurrentRowIndex()).Item("aPrv").ToString.Trim
        modClaveNom = davDoc.Item(grdDoc.CurrentRowIndex()).Item("aNom").ToString.Trim
        modClaveNum = davDoc.Item(grdDoc.CurrentRowIndex()).Item("aNum").ToString.Trim
        modClaveAbo = CDec(davDoc.Item(grdDoc.CurrentRowIndex()).Item("aHab"))
    End Sub
    Private Sub Tool_tips()
        ' Chr(13) splits the tooltip into two lines.
        ToolTip1.SetToolTip(grdDoc, "Doble click en registro para insertar" + Chr(13) + "Click en columna para ordenar")
    End Sub
    ''' <summary>
    ''' Looks up the supplier whose key is typed in txtPrv. bolExistePrv ends True only when a row
    ''' is actually read, and strNomPrv takes column 2. intDias is reset to 0 here and not set again
    ''' in this routine.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            bolExistePrv = False
            intDias = 0
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " + PreparaStr(txtPrv.Text.ToString) + ""
            cmdPrv = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            dapPrv.SelectCommand = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader()
            If darPrv.HasRows Then
                If darPrv.Read Then
                    ' GetString throws on a null column, so each inline Try turns a missing value
                    ' into "" instead of aborting the whole read.
                    Try : strNomPrv = darPrv.GetString(2).Trim : Catch ex As Exception : strNomPrv = "" : End Try
                    bolExistePrv = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPrv.Dispose()
            dapPrv.Dispose()
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Does the same lookup keyed by strNumPrv instead of the text box, reading columns 16 and 17
    ''' into strCtaPrv and strNomPrv. Both are cleared first, so a missing supplier leaves them "",
    ''' and bolExistePrv is not touched.
    ''' </summary>
    Private Sub Leer_Prv2()
        Try
            strCtaPrv = ""
            strNomPrv = ""
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " + PreparaStr(strNumPrv.Trim) + ""
            cmdPrv = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            dapPrv.SelectCommand = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader()
            If darPrv.HasRows Then
                If darPrv.Read Then
                    Try : strCtaPrv = darPrv.GetString(16).Trim : Catch ex As Exception : strCtaPrv = "" : End Try
                    Try : strNomPrv = darPrv.GetString(17).Trim : Catch ex As Exception : strNomPrv = "" : End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPrv.Dispose()
            dapPrv.Dispose()
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Is keyed by strNumPrv like Leer_Prv2, but reads columns 2 and 16 and sets bolExistePrv like
    ''' Leer_Prv. PreparaStr trims the key, so an untrimmed strNumPrv still matches.
    ''' </summary>
    Private Sub Leer_Proveedor()
        Try
            bolExistePrv = False
            intDias = 0
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = " + PreparaStr(strNumPrv) + ""
            cmdPrv = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            dapPrv.SelectCommand = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader()
            If darPrv.HasRows Then
                If darPrv.Read Then
                    Try : strNomPrv = darPrv.GetString(2).Trim : Catch ex As Exception : strNomPrv = "" : End Try
                    Try : strCtaPrv = darPrv.GetString(16).Trim : Catch ex As Exception : strCtaPrv = "" : End Try
                    bolExistePrv = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPrv.Dispose()
            dapPrv.Dispose()
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query the caller left in strDoc and reads only its first row. bolExisteDoc reports
    ''' whether a row came back, and strPolX and decImpX fall back to "" and 0 when their columns
    ''' are null. Exhibe_grid overwrites strDoc, so set it again after reloading the grid.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDCxpDoc.ConnectionString = modstrcnnBDCxp
            cnnBDCxpDoc.Open()
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDCxpDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxpDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                If darDoc.Read Then
                    '0 'CxpCdx_Cve
                    '1 'CxpCdx_Fec
                    '2 'CxpCdx_Doc
                    '3 'CxpCdx_Num
                    '4 'CxpCdx_Cta
                    '5 'CxpCdx_Nom
                    '6 'CxpCdx_Des
                    '7 'CxpCdx_Imp
                    '8 'CxpCdx_Dia
                    '9 'CxpCdx_Ven
                    '10 'CxpCdx_Abo
                    '11 'CxpCdx_Sal
                    '12 'CxpCdx_Rec
                    '13 'CxpCdx_Pen
                    '14 'CxpCdx_Pol
                    Try : strPolX = darDoc.GetString(14).Trim : Catch ex As Exception : strPolX = "" : End Try
                    Try : decImpX = darDoc.GetDecimal(7) : Catch ex As Exception : decImpX = 0 : End Try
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
    Private Sub Exhibe_grid()
        Try
            cnnBDCxp.ConnectionString = modstrcnnBDCxp
            cnnBDCxp.Open()
            ' The grid first shows the rows ordered by aFec.
            strDoc = "SELECT * FROM vwCdx " + " ORDER BY aFec"
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxp)
            dasDoc = New DataSet()
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            '-- Crea la propiedad DataView y la iguala a la propiedad Default-View del Dataset
            If Not dasDoc Is Nothing Then
                ' Binding the table's DefaultView lets the grid's own sorting act on davDoc, so
                ' row indexes taken from the grid keep pointing at the matching view row.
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
    ''' <summary>
    ''' Walks every row by moving grdDoc's current row from 0 to Count-1 and reading the view at
    ''' that index. It sums aDeb into the charges total and aHab into the payments total, and leaves
    ''' the current row back on 0.
    ''' </summary>
    Private Sub Exhibe_Totales()
        decTotDeb = 0
        decTotHab = 0
        decTotSal = 0
        If davDoc.Count > 0 Then grdDoc.CurrentRowIndex() = 0
        For intI = 0 To davDoc.Count - 1
            decTotDeb = decTotDeb + CDec(davDoc.Item(grdDoc.CurrentRowIndex()).Item("aDeb"))
            decTotHab = decTotHab + CDec(davDoc.Item(grdDoc.CurrentRowIndex()).Item("aHab"))
            grdDoc.UnSelect(grdDoc.CurrentRowIndex())
            grdDoc.CurrentRowIndex() = intI + 1
        Next
            ' The balance is credits minus debits, e.g. charges 100.00 and payments 250.00 give
            ' 150.00. With no rows the labels show zeros.
            decTotSal = decTotHab - decTotDeb
            ' "##0" shows the count without separators, and "#,##0.00" shows amounts such as
            ' 1,234.50.
            lblDocs.Text = Format(davDoc.Count, "##0")
            lblCar.Text = Format(decTotDeb, "#,##0.00")
            lblAbo.Text = Format(decTotHab, "#,##0.00")
            lblSal.Text = Format(decTotSal, "#,##0.00")
        If davDoc.Count > 0 Then grdDoc.CurrentRowIndex() = 0
    End Sub
    ''' <summary>
    ''' Resets the filters: cmbRep goes to its fourth entry and the sign and amount take modintSigno
    ''' and moddecImp. The edit panel is then cleared before Limite_Fechas runs.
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
    ''' Empties the edit panel, clears the line totals, and disables saving and the editable fields.
    ''' The lines grid is reloaded only when modStaCnx is "1", as left by Conexion_a_Contabilidad.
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
        If modStaCnx = "1" Then Carga_FormatoGrid2()
        lblReg2.Text = ""
        lblDebe.Text = ""
        lblHaber.Text = ""
        GuardarToolStripButton2.Enabled = False
        ActivarInactivar_Campos(False)
    End Sub
    ''' <summary>
    ''' Enables or disables all editable fields of the panel at once; True unlocks editing.
    ''' </summary>
    Private Sub ActivarInactivar_Campos(ByVal bolValor As Boolean)
        txtCarX.Enabled = bolValor
        txtAboX.Enabled = bolValor
        dtpFecX.Enabled = bolValor
        dtpVenX.Enabled = bolValor
        lblDiasX.Enabled = bolValor
        txtDesX.Enabled = bolValor
    End Sub
    ''' <summary>
    ''' Builds a SQL literal. Blank or whitespace-only input becomes the unquoted word NULL.
    ''' Otherwise apostrophes are doubled, then the value is trimmed and wrapped in quotes, so "
    ''' ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        ' Replace apostrophe(') with two apostrophes('').
        PreparaStr = "'" & strValor.Trim & "'"
    End Function
    ''' <summary>
    ''' Reloads dasCdx2 from vwPolCdx for the fixed key in the query and binds it to grdCdx2. Clear
    ''' empties the existing dataset first so repeated calls do not stack rows, and the orange
    ''' caption is set after the Try, so it applies even when the load fails.
    ''' </summary>
    Private Sub Carga_FormatoGrid2()
        Try
            dasCdx2.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve='0000000000'"
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCnt)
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
        grdCdx2.CaptionBackColor = System.Drawing.Color.Orange
    End Sub
    ''' <summary>
    ''' Sums aDeb and aHab over the rows of davCdx2 by stepping grdCdx2's current row, and keeps the
    ''' first row's aCta and aNom in strCtaAlm and strNomCtaAlm. With three rows the loop reads
    ''' indexes 0, 1 and 2, and the last line puts the current row back on index 2 (intReg - 1).
    ''' </summary>
    Private Sub Calcula_total2()
        decDebe = 0
        decHaber = 0
        intReg = davCdx2.Count.ToString
        grdCdx2.CurrentRowIndex() = 0
        For intI = 1 To intReg
            Select Case intI
                Case 1
                    strCtaAlm = CStr(davCdx2.Item(grdCdx2.CurrentRowIndex()).Item("aCta"))
                    strNomCtaAlm = CStr(davCdx2.Item(grdCdx2.CurrentRowIndex()).Item("aNom"))
                Case Else
            End Select
            decDebe = decDebe + CDec(davCdx2.Item(grdCdx2.CurrentRowIndex()).Item("aDeb"))
            decHaber = decHaber + CDec(davCdx2.Item(grdCdx2.CurrentRowIndex()).Item("aHab"))
            grdCdx2.CurrentRowIndex() = intI
        Next
        lblReg2.Text = davCdx2.Count.ToString
        lblDebe.Text = Format(decDebe, "#,##0.00").ToString
        lblHaber.Text = Format(decHaber, "#,##0.00").ToString
        grdCdx2.CurrentRowIndex() = intReg - 1
    End Sub
    ''' <summary>
    ''' Saves the CntPol entry keyed by strClavePol in three steps kept in this order. It sets the
    ''' entry's date from dtpFecX, deletes all its CntCdx lines, then writes the lines held in
    ''' dasCdx2 through the adapter.
    ''' </summary>
    Private Sub Grabar_poliza()
        Try
            Try
                ' strFolio is the part of strClavePol from its fifth character on, padded with
                ' zeros to six digits: a tail of "123" gives 123 and then "000123". A non-numeric
                ' tail, or one longer than six digits (StrDup then gets a negative count), throws
                ' and leaves strFolio "".
                intFolio = CInt(Mid(strClavePol, 5))
                strFolio = "" & StrDup(6 - Len(intFolio.ToString.Trim), "0") & intFolio.ToString.Trim
            Catch ex As Exception
                strFolio = ""
            End Try
            ' The date is sent as an eight-digit year-month-day string, a form SQL Server reads
            ' the same way under any language setting.
            strFechaG = Format(CDate(dtpFecX.Text), "yyyyMMdd").ToString
            strPol = "UPDATE CntPol " & _
                    "SET CntPol_Fec = " + PreparaStr(strFechaG) + _
                    " WHERE CntPol_Clave = " + PreparaStr(strClavePol)
            dapPol.UpdateCommand = New SqlClient.SqlCommand(strPol, cnnBDCnt)
            strDatos = strPol
            Actualiza_datosCnt()
            ' strClave takes the same key before the CntCdx lines are rewritten.
            strClave = strClavePol
            Borrar_Cdx()
            Grabar_CdxCnt()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapPol.Dispose()
        End Try
    End Sub
    Private Sub Borrar_Cdx()
        Try
            ' Removes every CntCdx line of strClavePol by handing the DELETE to Actualiza_datosCnt
            ' through strDatos.
            strCdx = "DELETE CntCdx WHERE CntCdx_Clave = " + PreparaStr(strClavePol)
            dapCdx.DeleteCommand = New SqlClient.SqlCommand(strCdx, cnnBDCnt)
            strDatos = strCdx
            Actualiza_datosCnt()
            dapCdx.Dispose()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Instead of deleting, overwrites every CntCdx line of strClavePol with the spaced text in
    ''' both name and description and zero debit and credit, so the lines stay but carry no amount.
    ''' Zero goes out as the quoted literal '0', and a beep follows once the statement has been
    ''' passed on.
    ''' </summary>
    Private Sub Cancelar_Cdx()
        Try
            strCdx = "UPDATE CntCdx " & _
                    "SET CntCdx_Nom = " + PreparaStr("C A N C E L A D O") + _
                    " ,CntCdx_Des = " + PreparaStr("C A N C E L A D O") + _
                    " ,CntCdx_Deb = " + PreparaStr(CStr(0)) + _
                    " ,CntCdx_Hab = " + PreparaStr(CStr(0)) + _
                    " WHERE CntCdx_Clave = " + PreparaStr(strClavePol)
            dapCdx.DeleteCommand = New SqlClient.SqlCommand(strCdx, cnnBDCnt)
            strDatos = strCdx
            Actualiza_datosCnt()
            dapCdx.Dispose()
            Beep()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sends the changes held in dasCdx2 to CntCdx. DataAdapter.Update runs the insert command for
    ''' each added row, the update for each modified row and the delete for each deleted row,
    ''' matching on aCon, and sends nothing for unchanged rows. Parameters take their values from
    ''' the dataset columns named in each Add. strClavePol is written into the SQL text, so every
    ''' row gets the same CntCdx_Clave.
    ''' </summary>
    Private Sub Grabar_CdxCnt()
        Try
            Dim CmdInsertCdx As SqlClient.SqlCommand, CmdUpdateCdx As SqlClient.SqlCommand, CmdDeleteCdx As SqlClient.SqlCommand
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            'Declara la sentencia SQL para agregar la información
            CmdInsertCdx = New SqlClient.SqlCommand("Insert CntCdx (CntCdx_Clave,CntCdx_Cta,CntCdx_Nom,CntCdx_Des,CntCdx_Ref,CntCdx_Deb,CntCdx_Hab) values (" + PreparaStr(strClavePol) + ",@aCta,@aNom,@aDes,@aRef,@aDeb,@aHab)")
            ' Agrega los parámetros al comando
            CmdInsertCdx.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            CmdInsertCdx.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            CmdInsertCdx.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            CmdInsertCdx.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef")
            CmdInsertCdx.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            CmdInsertCdx.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")
            CmdInsertCdx.Connection = cnnBDCntCdx
            dapCdx2.InsertCommand = CmdInsertCdx

            'Declara la sentencia SQL para actualizar la información
            CmdUpdateCdx = New SqlClient.SqlCommand("Update CntCdx Set CntCdx_Clave = " + PreparaStr(strClavePol) + ", CntCdx_Cta = @aCta, CntCdx_Nom = @aNom, CntCdx_Des = @aDes, CntCdx_Ref = @aRef, CntCdx_Deb = @aDeb, CntCdx_Hab = @aHab Where CntCdx_Con=@aCon")
            ' Agrega los parámetros al comando
            CmdUpdateCdx.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            CmdUpdateCdx.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            CmdUpdateCdx.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            CmdUpdateCdx.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            CmdUpdateCdx.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef")
            CmdUpdateCdx.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            CmdUpdateCdx.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")
            CmdUpdateCdx.Connection = cnnBDCntCdx
            dapCdx2.UpdateCommand = CmdUpdateCdx

            ' Declara la sentencia SQL para borrar la información
            CmdDeleteCdx = New SqlClient.SqlCommand("Delete CntCdx Where CntCdx_Con=@aCon")
            ' Agrega el parámetro al comando 
            CmdDeleteCdx.Parameters.Add("@aCon", SqlDbType.Int, 4, "aCon")
            CmdDeleteCdx.Connection = cnnBDCntCdx
            dapCdx2.DeleteCommand = CmdDeleteCdx
            ' Actualiza los cambios realizados al dataset y se los envia al DataAdapter.
            dapCdx2.Update(dasCdx2, "TblCdx2")
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Replaces dasCdx2 with the vwPolCdx lines of strClavePol and binds them to grdCdx2. This is
    ''' the dataset that Calcula_total2 totals and Grabar_CdxCnt writes back.
    ''' </summary>
    Private Sub Leer_Pol()
        Try
            cnnBDOpeCdx.ConnectionString = modstrcnnBDCnt
            cnnBDOpeCdx.Open()
            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve = " + PreparaStr(strClavePol) + ""
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDOpeCdx)
            dasCdx2 = New DataSet()
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            '-- Crea la propiedad DataView y la iguala a la propiedad Default-View del DataSet
            If Not dasCdx2 Is Nothing Then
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
        grdCdx2.CaptionBackColor = System.Drawing.Color.Orange
    End Sub
    ''' <summary>
    ''' Returns "" when the accounting database can be reached and the error message otherwise; the
    ''' three parameters are not used. An already open cnnBDCnt counts as reachable without a new
    ''' test, and in the test branch the Finally closes and disposes the connection after either
    ''' outcome.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If Not cnnBDCnt.State = ConnectionState.Open Then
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

    ''' <summary>
    ''' Decides whether entries may be sent to accounting and explains the result in lblMsgBD and
    ''' the tooltips. Three checks run in order, and each can set staCnx to "0": a failed connection
    ''' test, an audited month, and the manual switch in parameters. The final value is copied to
    ''' modStaCnx.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        If Not PruebaConexion_BDCnt("", "", "") = "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. " + " " + modstrBDCnt + " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + Chr(13) + "Sin conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Inactivada. " + " " + Chr(13) + modstrBDCnt)
            staCnx = "0"
            modIntCnx = 0
            mIntCnt = 0
            lblBDCnt.ForeColor = System.Drawing.Color.Red
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada. " + " " + modstrBDCnt + " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." + Chr(13) + "Con conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Activada. " + " " + Chr(13) + modstrBDCnt)
            staCnx = "1"
            modIntCnx = 1
            mIntCnt = 1
            lblBDCnt.ForeColor = System.Drawing.Color.Green
            Leer_ParametrosCnt()
            ' Character modMesOpe of modVecAud flags the month. With modMesOpe 3 and modVecAud
            ' starting "001", the third character is "1", so staCnx becomes "0" while modIntCnx
            ' and mIntCnt stay 1 because the connection worked.
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " + modstrBDCnt + " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + Chr(13) + _
                                "Si hay conexión a la Base de Datos, " + Chr(13) + _
                                "pero no se permiten movimientos porque" + Chr(13) + _
                                "el mes contable está auditado.")
                staCnx = "0"
            End If
        End If

        ' A first character of "0" in modVecCxp overrides both earlier outcomes and sets staCnx,
        ' modIntCnx and mIntCnt all to 0.
        If Mid(modVecCxp, 1, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " + modstrBDCnt + " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + Chr(13) + _
                                        "La conexión a la Base de Datos está " + Chr(13) + _
                                        "inactivada en forma manual." + Chr(13) + _
                                        "Opción en parámetros.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Inactivada. " + " " + Chr(13) + modstrBDCnt)
            staCnx = "0"
            modIntCnx = 0
            mIntCnt = 0
            lblBDCnt.ForeColor = System.Drawing.Color.Red
        End If
        modStaCnx = staCnx
    End Sub

End Class
End Namespace
