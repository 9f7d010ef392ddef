' Records supplier accounts-payable movements: either charges against existing documents or new
' credit documents. The form's shared fields carry each entry from one step to the next. Load
' fixes the working month, builds connection strings for the accounting databases of the two years
' before modAno, and sets the folder for purchase CFD files. Entry is gated: a provider key, once
' full and found, unlocks the movement type, and the type's nature strNatu ("0" charge, "1"
' credit) decides which fields open and which defaults apply. Grabar_Registro checks flags read by
' character position from modVecCxp and modVecAud, then the document, bank or warehouse, before
' calling Proceso_Grabar; Finalizar_registro logs the entry and resets the form.
#Region "Imports"
Imports System.Data
Imports System.Data.SqlClient
Imports System.Object
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Text
Imports System.Management
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.DateAndTime
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.[Shared]
Imports CrystalDecisions.Windows.Forms
#End Region

Namespace TelveNix
Partial Public Class frmCxp_Movimientos
    Inherits System.Windows.Forms.Form

#Region "DECLARACION DE CLASES Y/O FUNCIONES"
    Private Sub frmCxp_Movimientos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Picks the Program Files folder: on a 64-bit processor the "programfiles(x86)" folder,
        ' otherwise "programfiles"; the result is left in strPf.
        strPf = Environment.GetEnvironmentVariable("processor_architecture")
        If strPf = "AMD64" Then
            strPf = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPf = Environment.GetEnvironmentVariable("programfiles")
        End If

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Msg_Error()

        ' modMesOpe becomes the current month as two digits, left-padded with zeros: March gives
        ' "03", November gives "11". The next line pads again, which leaves a two-character value
        ' unchanged.
        Module1.modMesOpe = StrDup(2 - Len((Today.Month).ToString.Trim), "0") & (Today.Month).ToString.Trim
        Module1.modMesOpe = StrDup(2 - Len(Module1.modMesOpe.Trim), "0") & Module1.modMesOpe.Trim

        Nombre_Mes()
        Conexion_a_Contabilidad()
        Inicializar_Campos()

        grdCdx2.CaptionBackColor = Color.Orange
        Carga_controles()
        Autoriza_Opciones()
        NuevoToolStripButton.Enabled = False

        intLoad = 0
        Cargar_cmbNum()
        intLoad = 1 'una vez que se carga el combo se cambia la variable
        ' Starts the document number combo on its second entry.
        cmbNum.SelectedIndex = 1
        txtPrv.Enabled = True
        If staCnx = "1" Then
            Validar_TipoDePoliza()
        End If

        chkPagMul.Enabled = False

        Module1.modBanDoc = False
        ' Builds the names of the accounting databases for the previous two years from the license
        ' key and modAno. With modAno 2024 they are BDCnt_<key>_2023 and BDCnt_<key>_2022, each
        ' opened with pooling off.
        intAno = modAno - 1
        strBDCnt1 = "BDCnt_" & modClaveLicencia & "_" & intAno.ToString
        strcnnBDCnt1 = "Data Source=" & modSvrSql & _
                       ";User ID=sa" & _
                       ";Password=" & modPswSql & _
                       ";Initial Catalog=" & strBDCnt1 & _
                       ";POOLING=FALSE"

        intAno = modAno - 2
        strBDCnt2 = "BDCnt_" & modClaveLicencia & "_" & intAno.ToString
        strcnnBDCnt2 = "Data Source=" & modSvrSql & _
                       ";User ID=sa" & _
                       ";Password=" & modPswSql & _
                       ";Initial Catalog=" & strBDCnt2 & _
                       ";POOLING=FALSE"

        '---- se valida la existencia de las db de los dos años anteriores
        '1.-Se valida de la base de datos para conexión
        If Not PruebaConexion_BDCntAnt1("", "", "") = "" Then
            ' bolCnxBDCntAnt1 is True only when PruebaConexion_BDCntAnt1 returns an empty string;
            ' any returned text counts as no connection. The same rule sets bolCnxBDCntAnt2 for
            ' two years back.
            bolCnxBDCntAnt1 = False
        Else
            bolCnxBDCntAnt1 = True
        End If
        If Not PruebaConexion_BDCntAnt2("", "", "") = "" Then
            bolCnxBDCntAnt2 = False
        Else
            bolCnxBDCntAnt2 = True
        End If
        '---- fin de la base

        Select Case modCnx
            Case 0, 2
                ' For modCnx 0 or 2 the purchase CFD folder sits on the drive of the current
                ' directory, e.g. C:\SierraDocs\FE\Compras\Cfd\2024 when running from C: in 2024.
                strPathCfdCom = Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Compras\Cfd\" & modAno
            Case 1
                ' For modCnx 1 the folder is reached through the share "c" on the SQL server named
                ' by modNomSvrSql; any other modCnx leaves strPathCfdCom as it was.
                strPathCfdCom = "\\" & modNomSvrSql & "\c\" & "\SierraDocs\FE\Compras\Cfd\" & modAno
        End Select

        Autoriza_botones()
        Leer_PrmOpe()
        Verificar_Prorrateo()

        Dim mResize As claseResizeForm = New claseResizeForm
        mResize.ResizeForm(Me, mWidht, mHeight)
        mGrd = Me.grdCdx2
        mResize.ResizeGrid()
        ' grdDoc is hidden, and Mono gives a hidden control no handle, without which its DataGrid
        ' refuses a current row: the handle is made here for the loops that walk modDavDoc by it.
        grdDoc.Handle.ToString()
        CenterToScreen()

        Dim mLogoSierra As New claseLogoSierra
        mLogoSierra.clase_ExhibeLogo()

        ' A logo or icon that fails to load is ignored, and the form keeps what it already had,
        ' such as the logo set earlier from claExhibeLogo.
        Try
            PicLogo.Image = mLogoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try


        Try
            Icon = mLogoSierra.clase_icon
        Catch ex As Exception
        End Try

        txtPrv.Focus()


    End Sub

    Private Sub frmCxp_Movimientos_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed


    End Sub

    Private Sub Actualizar_Uuid()
        Try
            strUuid = txtUuid.Text.Trim
        Catch ex As Exception
            strUuid = ""
        End Try

        Try
            ' An exchange rate that does not parse as a decimal, an empty box included, falls back
            ' to 1.
            decTca = CDec(txtTca.Text)
        Catch ex As Exception
            decTca = 1
        End Try

        ' The connection is opened here and held for the whole loop because Leer_CtaContab3 runs
        ' its query on cnnBDCnt3 without opening it.
        cnnBDCnt3.ConnectionString = modstrcnnBDCnt

        cnnBDCnt3.Open()


        ' Each row of davCdx2 is made the grid's current row and addressed through
        ' CurrentRowIndex. The row's account key aCta is looked up, and only when that account's
        ' UUID flag is "S" does the row receive the UUID, the RFC in Module1.mRfcBenef and the
        ' exchange rate; rows of other accounts keep their values.
        For intI = 0 To davCdx2.Count - 1
            grdCdx2.CurrentRowIndex = intI
            strCtaContab = davCdx2(grdCdx2.CurrentRowIndex)("aCta").Trim
            Leer_CtaContab3()
            If strStaUuid = "S" Then
                davCdx2(grdCdx2.CurrentRowIndex)("aUuidCdx") = strUuid
                davCdx2(grdCdx2.CurrentRowIndex)("aRfcCdx") = Module1.mRfcBenef
                davCdx2(grdCdx2.CurrentRowIndex)("aTcCdx") = decTca
            End If
        Next

        For intI = 0 To davCdx2.Count - 1
            grdCdx2.CurrentRowIndex = intI

        Next

        cnnBDCnt3.Close()
        cnnBDCnt3.Dispose()

    End Sub

    Private Sub Leer_CtaContab3()
        ' Defaults are set before the query, so a missing account or a failed query leaves an
        ' empty description and UUID flag "N".
        strDesc = ""
        strStaUuid = "N"
        Try
            bolExisteCnt = False
            ' The account key goes through PreparaStr before being placed in the SQL text.
            strCuenta = "SELECT * FROM CntCat " _
                      & "WHERE CntCat_Clave = " & PreparaStr(strCtaContab)

            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt3)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt3)
            darCuenta = cmdCuenta.ExecuteReader()

            If darCuenta.HasRows Then
                If darCuenta.Read = True Then
                    Try
                        strDesc = darCuenta.GetString(1).Trim
                    Catch ex As Exception
                        strDesc = ""
                    End Try
                    Try
                        ' Column 14 of CntCat (zero-based) holds the account's UUID flag, and
                        ' column 1 its description; a null or non-text value falls back to "N" or
                        ' an empty description.
                        strStaUuid = darCuenta.GetString(14)
                    Catch ex As Exception
                        strStaUuid = "N"
                    End Try
                    ' bolExisteCnt turns True only when a row was actually read; a query error is
                    ' shown in a message box and leaves it False.
                    bolExisteCnt = True
                End If
            End If
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            ' The Finally block runs on every path, including both Exit Sub statements. It
            ' disposes the command and adapter and closes the reader, leaving cnnBDCnt3 open for
            ' the next row.
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
        End Try

    End Sub

    Private Sub Grabar_Registro()
        '-------------------------------------------------------------------
        bolStaImp = True
        ' The operating month now comes from the movement date, padded to two digits as at load.
        Module1.modMesOpe = StrDup(2 - Len(dtpFec.Value.Date.Month.ToString.Trim), "0") & (dtpFec.Value.Date.Month).ToString.Trim
        Module1.modMesOpe = StrDup(2 - Len(Module1.modMesOpe.Trim), "0") & Module1.modMesOpe.Trim

        ' Position 13 of modVecCxp is checked before position 12. In that mode a charge is refused
        ' unless modDecFalta, the gap between the payment and its documents, is zero. Credits pass
        ' this step in either mode.
        If Mid(Module1.modVecCxp, 13, 1) = "1" Then
            ' ESTO SE DEJA VIVO PARA NO ESTAR EXTRAYENDO INFORMACIÓN
            ' Detalle Arriba
            Select Case strNatu ' se refiere a la naturaleza del tipo de movimiento
                Case "0" 'Cargos
                    If modDecFalta <> 0 Then
                        MessageBox.Show("La suma de documentos no es igual al importe del pago", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtImp.Focus()
                        Exit Sub
                    End If
                Case "1" 'Abonos
            End Select
        ElseIf Mid(Module1.modVecCxp, 12, 1) = "1" Then
            Select Case strNatu ' se refiere a la naturaleza del tipo de movimiento

                Case "0" 'Cargos
                    ' Validar_Documento sets bolImp when the payment is larger than the document
                    ' it pays, which blocks the charge.
                    bolImp = False
                    Validar_Documento()
                    If bolImp = True Then
                        Beep()
                        MessageBox.Show("El pago excede al importe del documento.", "Pago no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtImp.Focus()
                        Exit Sub
                    End If
                Case "1" 'Abonos
            End Select
        End If


        ' ValidaCampos runs after the mode checks; a False result ends the save with no further
        ' message here.
        If ValidaCampos() = False Then Exit Sub

        If mIntCnt = 1 Then
            ' When mIntCnt is 1, modVecAud holds one character per month, and a "1" at the
            ' movement's month blocks the save: a July date checks character 7. The message pads
            ' the month to two digits.
            If Mid(Module1.modVecAud, Month(dtpFec.Value.Date), 1) = "1" Then
                Beep()
                MessageBox.Show("El mes " & StrDup(2 - Len(Month(dtpFec.Value).ToString), "0") & Month(dtpFec.Value).ToString & " está auditado." & Chr(13) _
                              & "Si hay conexión a la Base de Datos, " & Chr(13) _
                              & "pero no se permiten movimientos porque" & Chr(13) _
                              & "el mes contable está auditado.", "Movimiento no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                dtpFec.Focus()
                Exit Sub
            End If
        End If

        strNum = cmbNum.SelectedItem
        ' strClave joins the document text and the selected number; for example, "A125" and "01"
        ' give "A12501".
        strClave = txtDoc.Text.Trim & strNum

        Select Case strNatu
            Case "0"
                ' A charge with no document skips the existence check; any other text, letters
                ' included, must name an existing document, as Exhibe_InfoDoc asks.
                If Len(txtDoc.Text) <> 0 Then
                    strDoc = "SELECT * FROM vwDoc" _
                     & " WHERE aPrv = " & PreparaStr(txtPrv.Text.Trim) _
                     & " AND aDoc = " & PreparaStr(txtDoc.Text.Trim) _
                     & " AND aNum = " & PreparaStr(cmbNum.SelectedItem)
                    Leer_Doc()
                    If bolExisteDoc = False Then
                        Beep()
                        ErrorProv.SetError(txtDoc, "El documento_numero_proveedor no existe")
                        txtDoc.Focus()
                        Exit Sub
                    End If
                End If

                ' modStaCnx "1" marks a link to accounting. Only then must the charge's bank exist
                ' and carry an account in strCtaContab, as left by Leer_Banco and Exhibe_Saldo.
                If modStaCnx = "1" Then ' hay conexión a contabilidad
                    Leer_Banco()
                    If bolExisteBan = True Then
                        ErrorProv.SetError(txtBan, "")
                        Exhibe_Saldo()
                        If Len(strCtaContab) = 0 Then
                            Beep()
                            ErrorProv.SetError(txtBan, "El banco no tiene asignada cuenta contable")
                            txtBan.Focus()
                            Exit Sub
                        Else
                            ErrorProv.SetError(txtBan, "")
                        End If
                    Else
                        Beep()
                        ErrorProv.SetError(txtBan, "No existe el banco")
                        txtBan.Focus()
                        Exit Sub
                    End If
                End If

            Case "1"
                strDoc = "SELECT * FROM vwDoc" _
                      & " WHERE aPrv = " & PreparaStr(txtPrv.Text.Trim) _
                      & " AND aDoc = " & PreparaStr(txtDoc.Text.Trim) _
                      & " AND aNum = " & PreparaStr(cmbNum.SelectedItem)
                Leer_Doc()
                ' A credit creates a document, so the same vwDoc lookup must find nothing; an
                ' existing provider, document and number combination is refused.
                If bolExisteDoc Then
                    Beep()
                    ErrorProv.SetError(txtDoc, "El documento ya existe")
                    txtDoc.Focus()
                    Exit Sub
                End If

                ' The warehouse must always exist; its account in strCtaAlm is demanded only when
                ' staCnx is "1".
                Leer_Almacen()
                If bolExisteAlm = True Then
                    ErrorProv.SetError(txtAlm, "")
                    ' hay conexión a contabilidad
                    If staCnx = "1" Then
                        If Len(strCtaAlm) <> 0 Then
                            ErrorProv.SetError(txtAlm, "")
                        Else
                            Beep()
                            ErrorProv.SetError(txtAlm, "El almacén no tiene asignada cuenta contable")
                            txtAlm.Focus()
                            Exit Sub
                        End If
                    End If
                Else
                    Beep()
                    ErrorProv.SetError(txtAlm, "No existe el almacén")
                    txtAlm.Focus()
                    Exit Sub
                End If
        End Select
        ' Proceso_Grabar runs only after every check above has passed; bolStaImp, set at the
        ' start, goes back to False only when it returns.
        Proceso_Grabar()
        bolStaImp = False
        '-------------------------------------------------------------------

    End Sub

    Private Sub Calcular_decIvaGto()
        '-----------------------------------------------
        Try
            ' An unreadable VAT rate counts as 0, which makes the net equal to the gross and the
            ' VAT 0.
            decPorIva = CDec(txtIva.Text)
        Catch ex As Exception
            decPorIva = 0
        End Try

        Try
            ' The net is taken out of the VAT-inclusive amount decGto: with decGto 116 and a 16%
            ' rate, the net is 116 / 1.16 = 100 and decIvaGto is 16.
            decNeto = decGto / (1 + (decPorIva / 100))
        Catch ex As Exception
            decNeto = 0
        End Try

        decIvaGto = decGto - decNeto

        ' VAT on the expense is kept only when position 25 of modVecCxp is "1"; otherwise it is
        ' zeroed whatever the rate.
        If Mid(modVecCxp, 25, 1) <> "1" Then
            decIvaGto = 0
        End If

        '-----------------------------------------------
    End Sub

    Private Sub Finalizar_registro()
        ' The log text is built before Inicializar_Campos clears the fields it names. The log's
        ' type is Module1's strTipo: the form's own strTipo is the voucher type.
        Module1.strTipo = "A"
        strActividad = "Alta: Documento " & txtDoc.Text.Trim & ", " _
                     & dtpFec.Value.ToShortDateString & ", " _
                     & txtPrv.Text.Trim & "  " _
                     & lblPrv.Text.Trim & ", " _
                     & strClavePol
        Registra_seguridad()

        ' Provider and type keys are saved before Inicializar_Campos clears the fields.
        strCvePrv = txtPrv.Text
        strCveTip = txtTip.Text

        Inicializar_Campos()

        NuevoToolStripButton.Enabled = False
        txtPrv.Enabled = True
        txtPrv.Focus()
        ' With multiple payments checked, the saved keys are written back. As full-length keys
        ' they raise the TextChanged handlers again, which look up the provider and the type and
        ' reopen the charge fields, so the user goes straight to the next document.
        If chkPagMul.Checked = True Then
            txtPrv.Text = strCvePrv
            txtTip.Text = strCveTip
            txtDoc.Focus()
        End If
    End Sub
#End Region

#Region "EVENTO DE TECLADO"
    Private Sub txtPrv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrv.TextChanged

        'Se valida el número de dígitos de la clave del proveedor
        If Len(txtPrv.Text) = txtPrv.MaxLength Then

            ' Nothing is looked up until the key fills MaxLength characters. A found provider is
            ' locked in, the type box opens, New is enabled and the balances are shown; an unknown
            ' one only sets an error and keeps focus.
            Leer_Prv()
            If bolExistePrv = True Then
                txtPrv.Enabled = False
                txtTip.Enabled = True
                ErrorProv.SetError(txtPrv, "")
                NuevoToolStripButton.Enabled = True
                Exhibe_Saldos2()
                txtTip.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtPrv, "El proveedor no existe")
                txtPrv.Focus()
            End If
        End If
    End Sub

    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPrv.Text) <> 0 Then
                ' Left-pads with zeros to five digits, so "42" becomes "00042"; the changed text
                ' fires txtPrv_TextChanged, which runs the lookup once the key fills the box. An
                ' empty box just keeps focus.
                txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") & txtPrv.Text
            Else
                txtPrv.Focus()
            End If
        End If
    End Sub

    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress

        'Si la tecla presionada es Enter o Tab se cancela el evento
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            ' Escape is swallowed as well as Enter and Tab, so only digits and other control keys
            ' such as backspace reach the box.
            e.Handled = True
        Else
            'Si es cualquier tecla diferente a Enter o Tab, se valida
            'que sea un número o la tecla retroceso 
            If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub txtTip_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
        If Len(txtTip.Text) = txtTip.MaxLength Then
            ' Once the type key is full it is looked up; the branches below then read strNatu, the
            ' nature of the type.
            Leer_Tip()
            If bolExisteTip Then
                Select Case strNatu
                    Case "0" 'Cargos
                        ' Positions 33 and 34 of modOpciones forbid charges and credits
                        ' respectively. A refused type is cleared with its labels, and the user
                        ' must enter another.
                        If Mid(modOpciones, 33, 1) = "1" Then
                            Beep()
                            MessageBox.Show("No está autorizado a registrar CARGOS", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            txtTip.Text = ""
                            lblNat.Text = ""
                            lblTip.Text = ""
                            txtTip.Focus()
                            Exit Sub
                        End If
                    Case "1" 'Abonos
                        If Mid(modOpciones, 34, 1) = "1" Then
                            Beep()
                            MessageBox.Show("No está autorizado a registrar ABONOS", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            txtTip.Text = ""
                            lblNat.Text = ""
                            lblTip.Text = ""
                            txtTip.Focus()
                            Exit Sub
                        End If
                End Select

                txtTip.Enabled = False
                Select Case strNatu
                    Case "0" 'Cargos
                        fraHon.Visible = False
                        cmbRet.SelectedIndex = 0

                        Tool_Tip2()
                        txtDoc.Enabled = True
                        cmbNum.Enabled = True

                        txtImp.Enabled = True
                        dtpFec.Enabled = True
                        dtpVen.Enabled = True

                        ' When the working year is not the current year, the dates default to
                        ' December 31 of modAno; working on 2023 during 2024 gives 2023-12-31.
                        If Val(modAno) = Val((Today.Year).ToString) Then
                            dtpFec.Value = Today.Date.ToShortDateString
                            dtpVen.Value = Today.Date.ToShortDateString
                        Else
                            dtpFec.Value = New Date(modAno, 12, 31)
                            dtpVen.Value = New Date(modAno, 12, 31)
                        End If

                        Select Case txtTip.Text
                            ' The voucher type shown comes from modPolAbo, except for type strMP3,
                            ' which shows "TF".
                            Case strMP1, strMP4
                                lblTipPol.Text = Module1.modPolAbo
                            Case strMP3
                                lblTipPol.Text = "TF"
                            Case Else
                                lblTipPol.Text = Module1.modPolAbo
                        End Select

                        txtDias.Text = ""

                        ' The bank box opens with the default bank modBanco.
                        txtBan.Enabled = True
                        txtBan.Text = modBanco

                        ' Amount, dates, days and description are closed again right after being
                        ' enabled; only the branch below reopens the amount and the date.
                        txtImp.Enabled = False
                        dtpFec.Enabled = False
                        dtpVen.Enabled = False
                        txtDias.Enabled = False
                        txtDes.Enabled = False

                        ' Position 13 of modVecCxp is the same mode Grabar_Registro checks against
                        ' modDecFalta. In it a charge is typed as one amount with no document and
                        ' multiple payments stay off; otherwise the user picks a document and may
                        ' turn on multiple payments.
                        If Mid(modVecCxp, 13, 1) = "1" Then
                            chkPagMul.Enabled = False
                            txtDoc.Enabled = False

                            txtImp.Enabled = True
                            dtpFec.Enabled = True
                            txtImp.Focus()
                        Else
                            chkPagMul.Enabled = True
                            ErrorProv.SetError(txtTip, "")
                            txtDoc.Focus()
                        End If
                        txtUuid.Enabled = False
                    Case "1" 'Abonos
                        fraHon.Visible = True
                        ' For credits the retention combo follows strTipOpe: "03" selects entry 1,
                        ' "06" entry 2, and every other operation entry 0.
                        Select Case strTipOpe
                            Case "03"
                                cmbRet.SelectedIndex = 1
                            Case "06"
                                cmbRet.SelectedIndex = 2
                            Case "85"
                                cmbRet.SelectedIndex = 0
                            Case Else
                                cmbRet.SelectedIndex = 0
                        End Select

                        Tool_Tip3()
                        txtDoc.Enabled = True
                        txtAlm.Enabled = True
                        cmbNum.Enabled = False

                        txtImp.Enabled = True
                        dtpFec.Enabled = True
                        dtpVen.Enabled = True
                        txtDias.Enabled = True
                        txtDes.Enabled = True

                        lblTipPol.Text = Module1.modPolCar

                        If Val(modAno) = Val((Today.Year).ToString) Then
                            dtpFec.Value = Today.Date.ToShortDateString
                        Else
                            dtpFec.Value = New Date(modAno, 12, 31)
                        End If
                        ' The due date adds intDias to the movement date; for example, 30 days
                        ' from January 10 gives February 9. Zero or negative days make it equal to
                        ' the movement date.
                        If intDias > 0 Then
                            dtpVen.Value = dtpFec.Value.AddDays(intDias).ToShortDateString
                        Else
                            dtpVen.Value = dtpFec.Value.ToShortDateString
                        End If
                        txtDias.Text = intDias.ToString

                        txtAlm.Text = modAlm
                        lblAlm.Text = modNomAlm.Trim

                        txtImp.Enabled = False
                        dtpFec.Enabled = False
                        dtpVen.Enabled = False
                        txtDias.Enabled = False
                        txtDes.Enabled = False

                        ' Credits reset the bank fields and turn multiple payments off, and only
                        ' credits open the UUID box.
                        Inicializar_Banco()

                        chkPagMul.Checked = False
                        chkPagMul.Enabled = False
                        ErrorProv.SetError(txtTip, "")

                        txtUuid.Enabled = True
                        txtDoc.Focus()
                End Select

                ErrorProv.SetError(txtTip, "")
            Else
                Beep()
                ErrorProv.SetError(txtTip, "El tipo de cargo o abono, no existe")
                txtTip.Focus()
            End If
        End If
    End Sub

    Private Sub txtTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtTip.Text) <> 0 Then
                ' Left-pads the type to three digits, so "7" becomes "007", and the full key lets
                ' the TextChanged lookup run.
                txtTip.Text = StrDup(3 - Len(txtTip.Text), "0") & txtTip.Text
            Else
                txtTip.Focus()
            End If
        End If
    End Sub

    Private Sub txtTip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTip.KeyPress

        'Si la tecla presionada es Enter o Tab se cancela el evento
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            'Si es cualquier tecla diferente a Enter o Tab, se valida
            'que sea un número o la tecla retroceso 
            If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub txtTip_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            ' Up or Escape abandons the type and clears the form back to provider entry.
            Inicializar_Campos()
            txtPrv.Enabled = True
            txtPrv.Focus()
        End If
    End Sub
#End Region


End Class
End Namespace
