' Posts movements to the accounting database as a poliza header row in CntPol plus detail rows in
' CntCdx, and supports the form's menus, number lists, account balance, grid and printing. Saving
' runs from Grabar_poliza through Selecciona_strIncFolio and Genera_folio to get a monthly folio,
' then Leer_TipPol for the description, Actualiza_DatosCnt for the header and Grabar_CdxCnt for
' the detail rows. The methods pass data through shared form fields instead of parameters
' (strIncFolio, intFolio, strClavePol, strDatos, bolDatosOk), so each field must be set before the
' method that reads it runs. Each database routine sets its connection string, opens the
' connection, and closes and disposes it in Finally, showing errors in a message box instead of
' rethrowing them.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Namespace TelveNix
Partial Public Class frmCxp_MovimientosMult
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Written only by Actualiza_DatosCnt: False on entry and True only once its statement has run
    ''' without an exception.
    ''' </summary>
    Private bolDatosOk As Boolean
#Region "Manejo de PolizaCargos"
    ''' <summary>
    ''' Builds the poliza key and header from the date picker, the nature in strNatu and the form
    ''' fields, inserts the header, and inserts the detail rows from dasCdx2 only if the header
    ''' insert succeeded.
    ''' </summary>
    Private Sub Grabar_poliza()
        Try
            modTipo = ""

            ' Any strNatu other than "0" or "1" leaves modTipo empty, and later steps still run
            ' with that empty type.
            Select Case strNatu
                Case "0"
                    modTipo = modPolCar
                Case "1"
                    modTipo = modPolAbo
            End Select

            ' The current month is padded and kept in strMesAnt so it can be restored at the end;
            ' the poliza itself uses the month of dtpFec, so a March date gives "3" and then "03".
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
            strMesAnt = modMesOpe
            modMesOpe = dtpFec.Value.Month.ToString
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
            ' The order matters: the folio procedure is chosen from the new month, and intFolio is
            ' zeroed first so that a failed or empty folio call leaves 0.
            Selecciona_strIncFolio()
            intFolio = 0
            Genera_folio()
            ' A folio of 0 means the folio procedure did not return a number, so nothing is posted.
            If intFolio = 0 Then Exit Try
            ' Folio 42 becomes "000042", so the key is the type code followed by "03" and "000042"
            ' for a March date.
            strFolio = StrDup(6 - Len(intFolio.ToString.Trim), "0") & intFolio.ToString.Trim
            strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
            strClavePol = modTipo & modMesOpe & strFolio
            ' These descriptions only serve as fallbacks, because Leer_TipPol overwrites
            ' strDescPol when the type has a row in CntTipPol.
            Select Case strNatu
                Case "0"
                    strDescPol = "POLIZA DE EGRESO"
                    mBanDes = ""
                    mCtaBanDes = ""
                    mUuid = ""
                Case "1"
                    strDescPol = "POLIZA DE COMPRA"
                    Try
                        mUuid = txtUuid.Text.Trim
                    Catch ex As Exception
                        mUuid = ""
                    End Try
            End Select
            ' A blank or non-numeric exchange rate falls back to 1.
            Try
                decTc = CDec(txtTca.Text)
            Catch ex As Exception
                decTc = 1
            End Try
            strmetPag = "01"
            strNalExt = "N"
            strTipo = modTipo
            ' Leer_TipPol reads strTipo, so the assignment above must come first.
            Leer_TipPol()

            ' The values are positional, so their order must match the column order of CntPol;
            ' each one, including the exchange rate, passes through PreparaStr as a string.
            strPol = "INSERT INTO CntPol VALUES (" &
                PreparaStr(strClavePol) & "," &
                PreparaStr(modTipo) & "," &
                PreparaStr(modMesOpe) & "," &
                PreparaStr(strFolio) & "," &
                PreparaStr(strFechaG) & "," &
                PreparaStr("CXP") & "," &
                PreparaStr(mBanOri) & "," &
                PreparaStr(mCtaBanOri) & "," &
                PreparaStr(mBanDes) & "," &
                PreparaStr(mCtaBanDes) & "," &
                PreparaStr(mRfcBenef) & "," &
                PreparaStr(mNomBenef) & "," &
                PreparaStr(mUuid) & "," &
                PreparaStr(strDescPol) & "," &
                PreparaStr(CStr(decTc)) & "," &
                PreparaStr(strmetPag) & "," &
                PreparaStr(strNalExt) & ")"
            dapPol.InsertCommand = New SqlCommand(strPol, cnnBDCnt)
            strDatos = strPol
            ' The header insert runs here through strDatos. Its errors are caught inside
            ' Actualiza_DatosCnt, and the detail lines below are attempted only when it succeeds.
            Actualiza_DatosCnt()
            If bolDatosOk Then Grabar_CdxCnt()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPol.Dispose()
        End Try
        ' This sits after End Try, so the earlier month is restored after Exit Try and after a
        ' caught exception as well.
        modMesOpe = strMesAnt
    End Sub
    ''' <summary>
    ''' Runs the folio procedure chosen by Selecciona_strIncFolio on a connection of its own and
    ''' stores the scalar result as an integer in intFolio; on an exception intFolio keeps the 0
    ''' that Grabar_poliza set.
    ''' </summary>
    Private Sub Genera_folio()
        Try
            cnnBDCntfolio.ConnectionString = modstrcnnBDCnt
            cnnBDCntfolio.Open()
            cmdFolio = New SqlCommand(strIncFolio, cnnBDCntfolio)
            intFolio = CInt(cmdFolio.ExecuteScalar())
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Inserts every added row of tabCdx2 in dasCdx2 as a detail line of the poliza in strClavePol,
    ''' which must already hold the key of the header just written.
    ''' </summary>
    Private Sub Grabar_CdxCnt()
        Try
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            Dim FechaEUF As String = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
            Dim cmdInsOrdCdx2 As New SqlCommand("Insert CntCdx" &
            " (CntCdx_Clave,CntCdx_Cta,CntCdx_Nom,CntCdx_Des,CntCdx_Ref,CntCdx_Deb,CntCdx_Hab)" &
            " values ('" & strClavePol & "',@aCta,@aNom,@aDes,@aRef,@aDeb,@aHab)")
            ' Each parameter is bound to a source column of the same name in tabCdx2, so the row
            ' values fill the account, name, description, reference, debit and credit.
            cmdInsOrdCdx2.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            cmdInsOrdCdx2.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            cmdInsOrdCdx2.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            cmdInsOrdCdx2.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef")
            cmdInsOrdCdx2.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            cmdInsOrdCdx2.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")
            cmdInsOrdCdx2.Connection = cnnBDCntCdx
            dapCdx2.InsertCommand = cmdInsOrdCdx2
            ' The adapter runs the insert once for each row in Added state and then accepts the
            ' changes, so a later call does not insert the same rows again.
            dapCdx2.Update(dasCdx2, "tabCdx2")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Picks one stored procedure per month, passing the poliza type; for example "03" selects
    ''' sp_Folio03Cnt. A month outside 1 to 12 leaves strIncFolio at its previous value.
    ''' </summary>
    Private Sub Selecciona_strIncFolio()
        Select Case Val(modMesOpe)
            Case 1
                strIncFolio = "EXEC dbo.sp_Folio01Cnt " & PreparaStr(modTipo)
            Case 2
                strIncFolio = "EXEC dbo.sp_Folio02Cnt " & PreparaStr(modTipo)
            Case 3
                strIncFolio = "EXEC dbo.sp_Folio03Cnt " & PreparaStr(modTipo)
            Case 4
                strIncFolio = "EXEC dbo.sp_Folio04Cnt " & PreparaStr(modTipo)
            Case 5
                strIncFolio = "EXEC dbo.sp_Folio05Cnt " & PreparaStr(modTipo)
            Case 6
                strIncFolio = "EXEC dbo.sp_Folio06Cnt " & PreparaStr(modTipo)
            Case 7
                strIncFolio = "EXEC dbo.sp_Folio07Cnt " & PreparaStr(modTipo)
            Case 8
                strIncFolio = "EXEC dbo.sp_Folio08Cnt " & PreparaStr(modTipo)
            Case 9
                strIncFolio = "EXEC dbo.sp_Folio09Cnt " & PreparaStr(modTipo)
            Case 10
                strIncFolio = "EXEC dbo.sp_Folio10Cnt " & PreparaStr(modTipo)
            Case 11
                strIncFolio = "EXEC dbo.sp_Folio11Cnt " & PreparaStr(modTipo)
            Case 12
                strIncFolio = "EXEC dbo.sp_Folio12Cnt " & PreparaStr(modTipo)
        End Select
    End Sub
    ''' <summary>
    ''' Runs the SQL text in strDatos as a single non-query; bolDatosOk tells the caller whether it
    ''' completed.
    ''' </summary>
    Private Sub Actualiza_DatosCnt()
        bolDatosOk = False
        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
            bolDatosOk = True
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error",
                            MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sets the accounting link status shown on the form and stores it in staCnx, modIntCnx,
    ''' mIntCnt and modStaCnx. A non-empty result from PruebaConexion_BDCnt counts as a failed
    ''' connection.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        If PruebaConexion_BDCnt("", "", "") <> "" Then
            lblMsgBD.ForeColor = System.Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) _
             & "Sin conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Inactivada.  " & Chr(13) _
             & modstrBDCnt)
            staCnx = "0"
            modIntCnx = 0
            mIntCnt = 0
            lblBDCnt.ForeColor = System.Drawing.Color.Red
        Else
            lblMsgBD.ForeColor = System.Drawing.Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) _
             & "Con conexión a la Base de Datos.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Activada.  " & Chr(13) _
             & modstrBDCnt)
            staCnx = "1"
            modIntCnx = 1
            mIntCnt = 1
            lblBDCnt.ForeColor = System.Drawing.Color.Green
            Leer_ParametrosCnt()
            ' modVecAud holds one flag per month, so for month "04" the fourth character is
            ' checked; "1" blocks movements through staCnx while modIntCnx and mIntCnt stay 1.
            If Mid$(modVecAud, CInt(modMesOpe), 1) = "1" Then
                lblMsgBD.ForeColor = System.Drawing.Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) _
                 & "Si hay conexión a la Base de Datos, " & Chr(13) _
                 & "pero no se permiten movimientos porque" & Chr(13) _
                 & "el mes contable está auditado.")
                staCnx = "0"
            End If
        End If
        ' This check comes last, so a "0" in the first position of modVecCxp turns the link off
        ' even when the connection and the month are fine.
        If Mid$(modVecCxp, 1, 1) = "0" Then
            lblMsgBD.ForeColor = System.Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) _
             & "La conexión a la Base de Datos está " & Chr(13) _
             & "inactivada en forma manual." & Chr(13) _
             & "Opción en parámetros.")
            ToolTip1.SetToolTip(PictureBox1, "Conexión a Contabilidad Inactivada.  " & Chr(13) _
             & modstrBDCnt)
            staCnx = "0"
            modIntCnx = 0
            mIntCnt = 0
            lblBDCnt.ForeColor = System.Drawing.Color.Red
        End If
        modStaCnx = staCnx
    End Sub
    ''' <summary>
    ''' Loads the CntPrm row for strClaveCnt and takes its third column as the month flags in
    ''' modVecAud; if no row is read, modVecAud keeps its previous value and bolExisteRegistro stays
    ''' False.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read() Then
                    Try 'parámetro de modo de captura
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            ' The reader is closed before the connection is closed and disposed.
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
#End Region
#Region "Manejo de Controles"
    ''' <summary>
    ''' Fills the menu array that Autoriza_Opciones enables by index.
    ''' </summary>
    Private Sub Carga_controles()
        'Columnas del VecOpc
        ' 1 Gasto, 
        ' 2 Servicio,
        ' 3 Compras, 4 Ventas, 5 Cxc, 6 Cxp,
        ' 7 Produccion 8 Bancos, 9 Inventarios,
        ' 10 Activos, 11 Personal,12 Contabilidad
        ctrlMenu(1) = mnuAltPrv 'Cat de Prov
        ctrlMenu(2) = mnuAltTip 'Cat de Tipo de Mov

    End Sub
    ''' <summary>
    ''' Menu 1 depends on character 3 of modOpciones and menu 2 on character 4; indexes above 2 up
    ''' to intMaxOpc are left unchanged.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 3
                    Autoriza_opcion()
                Case 2
                    intAut = 4
                    Autoriza_opcion()
                Case Else
            End Select

        Next
    End Sub
    ''' <summary>
    ''' intJ and intAut are shared fields used as parameters, so both must be set before the call;
    ''' with modOpciones "0010" character 3 is "1" and the menu is enabled.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid$(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Loads the vwStk rows for the group in modClaveGpo and keeps the table in datCdx3 and its
    ''' default view in davCdx3 for the form.
    ''' </summary>
    Private Sub Exhibe_Cdx3()
        'este select llena el grid de stocks
        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()
            strCdx3 = "SELECT * FROM vwStk WHERE aGpo = " & PreparaStr(modClaveGpo)
            dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")
            If Not dasCdx3 Is Nothing Then
                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Numbers are padded to two digits, so 7 is listed as "07".
    ''' </summary>
    Private Sub Cargar_cmbNum()
        For intI = 1 To 60
            cmbNum.Items.Add(StrDup(2 - Len(intI.ToString), "0") & intI.ToString)
        Next
    End Sub
    Private Sub Cargar_cmbNumA()
        For intI = 0 To 60
            cmbNumA.Items.Add(StrDup(2 - Len(intI.ToString), "0") & intI.ToString)
        Next
    End Sub
    Private Sub Cargar_cmbDias()
        For intI = 1 To 31
            cmbDias.Items.Add(StrDup(2 - Len(intI.ToString), "0") & intI.ToString)
        Next
    End Sub
    ''' <summary>
    ''' Computes decSaldo as debits minus credits for strCtaContab; for example 1500 in debits and
    ''' 400 in credits give 1100.
    ''' </summary>
    Private Sub Exhibe_Saldo()
        Leer_DebHab()
        Try
            ' With no row, or no table after a failed read, dr1 becomes Nothing, and both amounts
            ' below then fall back to 0.
            dr1 = dasImporte.Tables("tabImporte").Rows(0)
        Catch ex As Exception
            dr1 = Nothing
        End Try
        Try
            Try
                decDebe = dr1("aDeb")
            Catch ex As Exception
                decDebe = 0
            End Try
        Catch ex As Exception
        End Try
        Try
            Try
                decHaber = dr1("aHab")
            Catch ex As Exception
                decHaber = 0
            End Try
        Catch ex As Exception
        End Try
        decSaldo = decDebe - decHaber
    End Sub
    ''' <summary>
    ''' The HAVING clause limits the grouped sums to one account, so the result has at most one row.
    ''' </summary>
    Private Sub Leer_DebHab()
        Try
            cnnBDCntImporte.ConnectionString = modstrcnnBDCnt
            cnnBDCntImporte.Open()
            strImporte = "SELECT CntCdx_Cta AS aCta, SUM(CntCdx_Deb) AS aDeb, SUM(CntCdx_Hab) AS " &
                        "aHab FROM CntCdx " &
                        "GROUP BY CntCdx_Cta HAVING CntCdx_Cta = " & PreparaStr(strCtaContab)
            dapImporte.SelectCommand = New SqlCommand(strImporte, cnnBDCntImporte)
            dasImporte = New DataSet
            dapImporte.Fill(dasImporte, "tabImporte")
            datImporte = dasImporte.Tables("tabImporte")
            If Not dasImporte Is Nothing Then
                davImporte = New DataView
                davImporte = dasImporte.Tables("tabImporte").DefaultView
            End If
        Catch ex As Exception
            ' On failure an empty DataSet replaces the old one so that Exhibe_Saldo does not read
            ' stale sums.
            dasImporte = New DataSet
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapImporte.Dispose()
            dasImporte.Dispose()
            cnnBDCntImporte.Close()
            cnnBDCntImporte.Dispose()
        End Try
    End Sub
#End Region
#Region "Manejo de exhibición del Grid"
    ''' <summary>
    ''' Loads all vwCdx rows ordered by aDoc, aNat and aFec into tabDoc, and keeps the table and its
    ''' default view for filtering and printing.
    ''' </summary>
    Private Sub Carga_grid()
        Try
            cnnBDCxpDoc.ConnectionString = modstrcnnBDCxp
            cnnBDCxpDoc.Open()
            strDoc = "SELECT * FROM vwCdx ORDER BY aDoc, aNat, aFec"
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDCxpDoc)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            datDoc = dasDoc.Tables("tabDoc")
            If Not dasDoc Is Nothing Then
                davDoc = New DataView
                davDoc = dasDoc.Tables("tabDoc").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapDoc.Dispose()
            dasDoc.Dispose()
            cnnBDCxpDoc.Close()
            cnnBDCxpDoc.Dispose()
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Looks up the CntTipPol row for strTipo and, if one is found, replaces strDescPol with its
    ''' trimmed second column; a failed read of that column sets a fixed text instead.
    ''' </summary>
    Private Sub Leer_TipPol()
        Try
            bolExisteTipPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strTipPol = "SELECT * FROM CntTipPol WHERE CntTipPol_Clave = " & PreparaStr(strTipo)
            cmdTipPol = New SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand = New SqlCommand(strTipPol, cnnBDCnt)
            darTipPol = cmdTipPol.ExecuteReader
            If darTipPol.HasRows Then
                If darTipPol.Read() Then
                    Try
                        strDescPol = darTipPol.GetString(1).Trim
                    Catch ex As Exception
                        strDescPol = "POLIZA DE EGRESOS"
                    End Try
                    bolExisteTipPol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdTipPol.Dispose()
            dapTipPol.Dispose()
            If darTipPol IsNot Nothing Then darTipPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' mUuid is a shared field, so the folio fiscal chosen in the dialog reaches the text box
    ''' through it after the dialog closes; an empty value leaves the box unchanged and bolFolFis
    ''' False.
    ''' </summary>
    Private Sub ConsultarFolioFiscalUUIDCFDIToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConsultarFolioFiscalUUIDCFDIToolStripMenuItem.Click
        bolFolFis = False
        Dim f As New frmCxp_ConsultarFolFis
        f.ShowDialog()
        If mUuid <> "" Then
            txtUuid.Text = mUuid
            bolFolFis = True
        End If
        txtUuid.Focus()
    End Sub
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Proceso_GrabarCargosMultiples()
        txtPrv.Focus()
    End Sub
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_Campos()
        NuevoToolStripButton.Enabled = False
        txtPrv.Enabled = True
        txtPrv.Focus()
    End Sub
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        ' The report is built only when Respuesta equals Yes after the save; the grid is reloaded
        ' and filtered to the document in strDocX, then passed to the report form as report 15.
        Proceso_GrabarCargosMultiples()
        If Respuesta = MsgBoxResult.Yes Then
            Carga_grid()
            modFiltros = "ABONOS MULTIPLES"
            strFiltro = "(aDoc = " & PreparaStr(strDocX) & ")"
            davDoc.RowFilter = strFiltro
            modRep = 15
            modDataView = davDoc
            Dim f As New frmCxp_ImpReportes
            f.ShowDialog()
            f.Dispose()
            ' strTipo is reused here for the security log entry, so it no longer holds the poliza
            ' type.
            strTipo = "R"
            strActividad = "Reporte: Movimientos " & strMsg
            Registra_seguridad()
        End If
        txtPrv.Focus()
    End Sub

End Class
End Namespace
