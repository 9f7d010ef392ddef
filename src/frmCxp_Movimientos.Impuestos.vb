' Splits a document amount across VAT rate groups, totals it, and checks the accounting accounts
' and the fiscal folio (UUID) before a payables movement is accepted. It also handles the form
' inputs tied to these steps. All state lives in form fields. Asignar_Valores or Asignar_Valores2
' fill either the national groups (decVa*, decIva*) or the import groups (decVaIm*, decIvaIm*),
' chosen by whether decVaTot is above 0, and Calcular_Totales then sums the chosen set into
' decTotTot. Validar_Info opens cnnBDCnt itself and reuses it through Leer_CtaContab2 for every
' grid row, while Leer_CtaContab, Leer_Pre and Leer_Asignacion each open and close their own
' connection.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Namespace TelveNix
Partial Public Class frmCxp_Movimientos
    Inherits System.Windows.Forms.Form

    'Conectividad.

    Private Sub Asignar_Valores()
        ' With no VAT retention, the amount in decTot is spread over the rate groups in the same
        ' proportions as the current breakdown; any retention sends the work to Asignar_Valores2
        ' instead.
        If decIvaRet = 0 Then
            If decVaTot > 0 Then
                ' Each share is a group's base plus its VAT over the document total. Example: base
                ' 100 at the first rate with VAT 16 plus 50 at zero rate gives a total of 166, so
                ' decPor15 = 116/166 and decPor0 = 50/166.
                decDocTot = decVaTot + decIvaTot
                Try
                    ' Any exception from the division, such as one from a zero total, leaves the
                    ' share at 0 instead of stopping the recalculation.
                    decPor15 = (decVa15 + decIva15) / decDocTot
                Catch ex As Exception
                    decPor15 = 0
                End Try
                Try
                    decPor10 = (decVa10 + decIva10) / decDocTot
                Catch ex As Exception
                    decPor10 = 0
                End Try
                Try
                    decPor0 = (decVa0) / decDocTot
                Catch ex As Exception
                    decPor0 = 0
                End Try
                Try
                    decPorEx = (decVaEx) / decDocTot
                Catch ex As Exception
                    decPorEx = 0
                End Try
            Else
                ' With no national base the import groups supply the proportions in the same way.
                decDocTot = decVaImTot + decIvaImTot
                Try
                    decPor15 = (decVaIm15 + decIvaIm15) / decDocTot
                Catch ex As Exception
                    decPor15 = 0
                End Try
                Try
                    decPor10 = (decVaIm10 + decIvaIm10) / decDocTot
                Catch ex As Exception
                    decPor10 = 0
                End Try
                Try
                    decPor0 = (decVaIm0) / decDocTot
                Catch ex As Exception
                    decPor0 = 0
                End Try
                Try
                    decPorEx = (decVaImEx) / decDocTot
                Catch ex As Exception
                    decPorEx = 0
                End Try
            End If 'If decVaTot > 0 Then
            ' The shares must be taken before this reset, which clears the group amounts they come
            ' from; decVaTot, decVaImTot and decTot are not cleared, so the test below still picks
            ' the same set of groups.
            Inicializar_Valores()
            If decVaTot > 0 Then
                ' The group's share of decTot includes its VAT, so it is divided by 1 plus the
                ' rate to give the base. Continuing the example with decTot 332 and a rate of 16
                ' in mIva0: 332 × 116/166 = 232, base 232/1.16 = 200, VAT 32, and the zero-rate
                ' group gets 332 × 50/166 = 100.
                decVa15 = (decTot * decPor15) / (1 + (mIva0 / 100))
                decIva15 = (decVa15 * mIva0) / 100
                decVa10 = (decTot * decPor10) / (1 + (mIva1 / 100))
                decIva10 = (decVa10 * mIva1) / 100
                ' Zero-rate and exempt groups carry no VAT, so their share is the base itself.
                decVa0 = (decTot * decPor0) / (1)
                decIva0 = 0
                decVaEx = (decTot * decPorEx) / (1)
                decIvaEx = 0
            Else
                decVaIm15 = (decTot * decPor15) / (1 + (mIva0 / 100))
                decIvaIm15 = (decVaIm15 * mIva0) / 100
                decVaIm10 = (decTot * decPor10) / (1 + (mIva1 / 100))
                decIvaIm10 = (decVaIm10 * mIva1) / 100
                decVaIm0 = (decTot * decPor0) / (1)
                decIvaIm0 = 0
                decVaImEx = (decTot * decPorEx) / (1)
                decIvaImEx = 0
            End If 'If decVaTot > 0 Then
            ' Inicializar_Valores left decIvaRet at 0, so Calcular_Totales takes its no-retention
            ' branch.
            Calcular_Totales()
        Else
            Asignar_Valores2()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds a single rate group from decTot according to the percentage in decPivaPrv. Cases
    ''' are tested in order, so if mIva0 or mIva1 equals 10 or 15, the fixed case above it runs
    ''' instead.
    ''' </summary>
    Private Sub Asignar_Valores2()   'Cuando solo se indica el porciento  iva
        ' Any decPivaPrv other than 10, 15, mIva0 or mIva1 skips the reset, so the existing 15 and
        ' 10 groups are kept. The 0 and exempt groups are cleared in every case.
        Select Case decPivaPrv
            Case 10
                Inicializar_Valores()
                ' decTot is taken as 90 percent of the base: 90 gives a base of 100, and both
                ' retentions are that base times mdecPisrR.
                decVa10 = decTot / 0.9
                decIva10 = (decVa10 * mIva1) / 100
                decIvaRet = (decVa10 * mdecPisrR)
                decOtrRet = (decVa10 * mdecPisrR)
                decVaTot = decVa10
            Case 15
                Inicializar_Valores()
                ' decTot is taken as 95 percent of the base: 95 gives 100, and both retentions are
                ' the base at the rate in mIva1.
                decVa15 = decTot / 0.95
                decIva15 = (decVa15 * mIva0) / 100
                decIvaRet = (decVa15 * mIva1) / 100
                decOtrRet = (decVa15 * mIva1) / 100
                decVaTot = decVa15
            Case mIva0
                ' The rates in force (CxpPrm Iva0, Iva1): base and VAT of the amount in their group.
                ' decVaTot above 0 keeps Calcular_Totales on the national groups.
                Inicializar_Valores()
                ' The VAT is taken out of decTot: 116 at a rate of 16 gives base 100 and VAT 16;
                ' taking VAT as the difference makes base plus VAT equal decTot exactly.
                decVa15 = decTot / (1 + (mIva0 / 100))
                decIva15 = decTot - decVa15
                decVaTot = decVa15
            Case mIva1
                Inicializar_Valores()
                decVa10 = decTot / (1 + (mIva1 / 100))
                decIva10 = decTot - decVa10
                decVaTot = decVa10
        End Select
        ' These are cleared after the Select, even when no case matched.
        decVa0 = 0
        decIva0 = 0
        decVaEx = 0
        decIvaEx = 0
        ' Cases 10 and 15 leave decIvaRet above 0, so the totals keep the retention; the other
        ' cases leave it at 0, and Calcular_Totales replaces it with decDed, also cleared by the
        ' reset. With decTot at 0, decVaTot becomes 0 and the import groups are totalled instead.
        Calcular_Totales()
    End Sub

    ''' <summary>
    ''' Sums the national groups when decVaTot is above 0, otherwise the import groups, and gives
    ''' the amount payable as base plus transferred VAT less both retentions, e.g. 100 + 16 − 10 − 4
    ''' = 102.
    ''' </summary>
    Private Sub Calcular_Totales()
        If decVaTot > 0 Then
            If decIvaRet = 0 Then
                decVaTot = decVa15 + decVa10 + decVa0 + decVaEx
                decIvaTot = decIva15 + decIva10 + decIva0 + decIvaEx
                decIvaNaTot = decIvaNa15 + decIvaNa10 + decIvaNa0 + decIvaNaEx
                decIvaTra = decIvaTot
                ' With no retention set, the deduction in decDed is used as the retention.
                decIvaRet = decDed
                decTotTot = (decVaTot + decIvaTra) - decIvaRet - decOtrRet
            Else
                decVaTot = decVa15 + decVa10 + decVa0 + decVaEx
                decIvaTot = decIva15 + decIva10 + decIva0 + decIvaEx
                decIvaNaTot = decIvaNa15 + decIvaNa10 + decIvaNa0 + decIvaNaEx
                decIvaTra = decIvaTot
                decTotTot = (decVaTot + decIvaTra) - decIvaRet - decOtrRet
            End If
        Else
            If decIvaRet = 0 Then
                decVaImTot = decVaIm15 + decVaIm10 + decVaIm0 + decVaImEx
                decIvaImTot = decIvaIm15 + decIvaIm10 + decIvaIm0 + decIvaImEx
                decIvaNaImTot = decIvaNaIm15 + decIvaNaIm10 + decIvaNaIm0 + decIvaNaImEx
                decIvaTra = decIvaImTot
                decIvaRet = decDed
                decTotTot = (decVaImTot + decIvaTra) - decIvaRet - decOtrRet
            Else
                decVaImTot = decVaIm15 + decVaIm10 + decVaIm0 + decVaImEx
                decIvaImTot = decIvaIm15 + decIvaIm10 + decIvaIm0 + decIvaImEx
                decIvaNaImTot = decIvaNaIm15 + decIvaNaIm10 + decIvaNaIm0 + decIvaNaImEx
                decIvaTra = decIvaImTot
                decTotTot = (decVaImTot + decIvaTra) - decIvaRet - decOtrRet
            End If
        End If
    End Sub

    ''' <summary>
    ''' Zeroes every group, retention and total field the calculations write, but not decVaTot,
    ''' decIvaTot, decVaImTot, decIvaImTot, decDocTot or decTot, which the callers still need to
    ''' pick the branch and scale the amount.
    ''' </summary>
    Private Sub Inicializar_Valores()
        decDed = 0
        decVa15 = 0
        decIva15 = 0
        decIvaNa15 = 0
        decVa10 = 0
        decIva10 = 0
        decIvaNa10 = 0
        decVa0 = 0
        decIva0 = 0
        decIvaNa0 = 0
        decVaEx = 0
        decIvaEx = 0
        decIvaNaEx = 0
        decIvaNaTot = 0

        decIvaRet = 0
        decIvaTra = 0
        decTotTot = 0
        decOtrRet = 0
        decVaIm15 = 0
        decIvaIm15 = 0
        decIvaNaIm15 = 0
        decVaIm10 = 0
        decIvaIm10 = 0
        decIvaNaIm10 = 0
        decVaIm0 = 0
        decIvaIm0 = 0
        decIvaNaIm0 = 0
        decVaImEx = 0
        decIvaImEx = 0
        decIvaNaImEx = 0
        decIvaDevDsc = 0
        decIvaNaImTot = 0
    End Sub

    ''' <summary>
    ''' Looks up strCtaContab in the CntCat catalogue on its own connection; on a match strDesc gets
    ''' the second column, trimmed, and bolExisteCnt is set. An error is shown and leaves
    ''' bolExisteCnt False.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDesc = ""
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & _
                PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    strDesc = CStr(darCuenta.GetString(1).Trim)
                    bolExisteCnt = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            ' The reader is closed before the connection, and the check covers the reader field
            ' still being Nothing.
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup as Leer_CtaContab but for the expense account in mCtaGto, with the same outputs
    ''' in strDesc and bolExisteCnt.
    ''' </summary>
    Private Sub Leer_Pre()
        strDesc = ""
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & _
                PreparaStr(mCtaGto)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    strDesc = CStr(darCuenta.GetString(1).Trim)
                    bolExisteCnt = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Mid is 1-based, so the 29th character of modOpciones enables the transfer button; a shorter
    ''' string yields an empty string and the button stays disabled.
    ''' </summary>
    Private Sub Autoriza_botones()
        If (Mid(modOpciones, 29, 1) = "1") Then
            TransferirToolStripButton.Enabled = True
        Else
            TransferirToolStripButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns False at the first failed check, after showing why; cnnBDCnt is opened once for all
    ''' rows and closed on every exit from the loop.
    ''' </summary>
    Private Function Validar_Info() As Boolean
        cnnBDCnt.ConnectionString = modstrcnnBDCnt
        cnnBDCnt.Open()
        For intI = 0 To davCdx2.Count - 1
            Try
                ' The account is read from row intI: the grid's current row is left on the last
                ' line by Calcula_total2. The loop moves CurrentRowIndex along after each check.
                strCtaContab = CStr(davCdx2(intI).Item("aCta"))
                ' Leer_CtaContab2 runs on the connection opened above and neither opens nor closes
                ' it.
                Leer_CtaContab2()
                If Not bolExisteCnt Then
                    MessageBox.Show("No existe la cuenta contable " & strCtaContab.Trim, "Error en datos...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cnnBDCnt.Close()
                    cnnBDCnt.Dispose()
                    Return False
                End If
            Catch ex As Exception
                MessageBox.Show("No existe la cuenta contable " & strCtaContab.Trim, "Error en datos...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
                Return False
            End Try
            grdCdx2.CurrentRowIndex = intI + 1
        Next
        cnnBDCnt.Close()
        cnnBDCnt.Dispose()
        If davCdx2.Count > 0 Then
            ' Puts the grid back on its first row once all accounts are checked.
            grdCdx2.CurrentRowIndex = 0
        End If
        ' Only nature "1" needs a fiscal folio; "0", "2", "5" and any other value pass with no
        ' UUID check.
        Select Case strNatu
            Case "0"
            Case "1"
                If Len(txtUuid.Text) <> 36 Then
                    Beep()
                    MessageBox.Show("Debe asignar folio fiscal Uuid_Cfdi (debe ser de 36c) ", _
                        "No autorizado...", _
                    MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    Return False
                Else
                    strUuid = txtUuid.Text
                    ' Thirty-six zeros (from btnZro) mark a document without a CFDI: they skip the
                    ' amount, RFC and duplicate checks and are stored in the hyphenated UUID form
                    ' below.
                    If strUuid <> StrDup(36, "0") Then
                        'Validar reposicion.
                        If Mid(modVecCxp, 19, 1) = "1" Then
                            'Reposicion de facturas falsas 
                            'con copia de facturas originales. 2011*07*27.
                        Else
                            ' When character 19 of modVecCxp is "1" these checks are skipped;
                            ' otherwise the amount and RFC must match the CFDI data first.
                            If Not Validar_InfoUuid() Then
                                txtUuid.Text = ""
                                bolStaErr = True
                                txtUuid.Focus()
                                Return False
                            End If
                            'No se repiten facturas timbradas. 2010*08*18.
                            Leer_Asignacion()
                            ' Leer_Asignacion sets bolAsig and strCvePol when the UUID already
                            ' appears in CntCdx.
                            If bolAsig Then
                                Beep()
                                MessageBox.Show("El folio fiscal " & strUuid & _
                                        "," & vbCr & "ya está asignado a la póliza " & strCvePol & ".", _
                                        "No autorizado...", MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                                txtUuid.Text = ""
                                bolStaErr = True
                                txtUuid.Focus()
                                Return False
                            End If
                        End If
                    Else
                        strUuid = "00000000-0000-0000-0000-000000000000"
                    End If
                End If
            Case "2"
            Case "5" 'Folio fiscal opcional cuando es pago.
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Checks that strCtaContab exists in CntCat through the caller's open cnnBDCnt, leaving the
    ''' result in bolExisteCnt; unlike Leer_CtaContab it reads no description.
    ''' </summary>
    Private Sub Leer_CtaContab2()
        Try
            bolExisteCnt = False
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & _
                PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    bolExisteCnt = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            ' The reader must be closed here because the same open connection runs the next row's
            ' query in Validar_Info.
            If darCuenta IsNot Nothing Then darCuenta.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folio lookup dialog and takes the UUID left in mUuid; writing it to txtUuid raises
    ''' TextChanged, which may rebuild the voucher, and bolFolFis records that the folio came from
    ''' the dialog.
    ''' </summary>
    Private Sub ConsultarFolioFiscalUUIDCFDIToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarFolioFiscalUUIDCFDIToolStripMenuItem.Click
        bolFolFis = False
        Dim fcnm As New frmCxp_ConsultarFolFis
        fcnm.ShowDialog()
        If mUuid <> "" Then
            txtUuid.Text = mUuid
            bolFolFis = True
        End If
        txtUuid.Focus()
    End Sub

    ''' <summary>
    ''' The "0" button: a document without CFDI gets 36 zeros, the UUID Validar_Info lets through
    ''' without the CFDI checks (the tooltip's "16" is a slip of the tooltip).
    ''' </summary>
    Private Sub btnZro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZro.Click
        txtUuid.Text = StrDup(36, "0")
        txtUuid.Focus()
    End Sub

    ''' <summary>
    ''' Enter or Down takes the UUID as typed, without the blanks around it, and moves on to the
    ''' amount, which must match the CFDI's total.
    ''' </summary>
    Private Sub txtUuid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUuid.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtUuid.Text = txtUuid.Text.Trim
            txtImp.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A whole UUID (36 characters) other than the last one taken rebuilds the voucher, whose
    ''' supplier line carries it in its concept ("Uuid:"). Any other length forgets the last one.
    ''' </summary>
    Private Sub txtUuid_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUuid.TextChanged
        ' The stored UUID stops the voucher being rebuilt when the same value is written again,
        ' e.g. by the trim on Enter; clearing it on any other length lets that UUID rebuild once
        ' more after an edit.
        If Len(txtUuid.Text) <> 36 Then
            _ultimoUuidProcesado = ""
        ElseIf txtUuid.Text <> _ultimoUuidProcesado Then
            _ultimoUuidProcesado = txtUuid.Text
            'Prepara poliza
            If davCdx2.Count > 0 Then
                ' The voucher is built only when there are grid lines, staCnx is "1" and
                ' ValidaCtaContab accepts the accounts.
                If staCnx = "1" Then
                    If ValidaCtaContab() = True Then Crear_PolizaContab()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the form to expense mode; cmbRet_SelectedIndexChanged compares txtAlm with
    ''' strAlmGto to detect it.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Label25.Text = "Gasto"
        txtAlm.Text = strAlmGto
    End Sub

    ''' <summary>
    ''' The text is converted implicitly under Option Strict Off; text that does not convert gives
    ''' 0. The format shows four decimals, so 16 becomes "16.0000".
    ''' </summary>
    Private Sub txtIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIva.KeyDown
        If (e.KeyCode = Keys.Return) Or (e.KeyCode = Keys.Down) Then
            Try
                decIva = txtIva.Text
            Catch ex As Exception
                decIva = 0
            End Try
            txtIva.Text = Format(decIva, "##0.0000")
            decPivaPrvX = decIva
            ' Moving focus raises LostFocus, which parses the text again and also sets mdecPorIva.
            txtTca.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed; only digits, control keys, the point and the minus sign
    ''' reach the text, and their order is not checked, so text that fails to convert later becomes
    ''' 0.
    ''' </summary>
    Private Sub txtIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIva.KeyPress
        If (e.KeyChar = ChrW(13)) Or (e.KeyChar = ChrW(9)) Or (e.KeyChar = ChrW(27)) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) _
            Or Char.IsControl(e.KeyChar) _
            Or (e.KeyChar = ".") _
            Or (e.KeyChar = "-") Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Any exit from the box parses it as on Enter, stores the rate also in mdecPorIva, and moves
    ''' focus to txtTca.
    ''' </summary>
    Private Sub txtIva_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIva.LostFocus
        Try
            decIva = txtIva.Text
        Catch ex As Exception
            decIva = 0
        End Try
        txtIva.Text = Format(decIva, "##0.0000")
        decPivaPrvX = decIva
        mdecPorIva = decIva
        txtTca.Focus()
    End Sub

    ''' <summary>
    ''' Searches CntCdx for the trimmed UUID on its own cnnBDCnt2; a match sets bolAsig and puts the
    ''' second column, the key shown in the duplicate message, in strCvePol, or an empty key if that
    ''' column cannot be read as a string.
    ''' </summary>
    Private Sub Leer_Asignacion()
        Try
            strUuid = txtUuid.Text.Trim
        Catch ex As Exception
            strUuid = ""
        End Try
        Try
            bolAsig = False
            strCvePol = ""
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            strCdx2 = "SELECT * FROM CntCdx WHERE CntCdx_Uuid = " & _
                PreparaStr(strUuid)
            cmdCdx2 = New SqlCommand(strCdx2, cnnBDCnt2)
            dapCdx2.SelectCommand = New SqlCommand(strCdx2, cnnBDCnt2)
            darCdx2 = cmdCdx2.ExecuteReader
            If darCdx2.HasRows Then
                If darCdx2.Read Then
                    Try
                        strCvePol = darCdx2.GetString(1).Trim
                    Catch ex As Exception
                        strCvePol = ""
                    End Try
                    bolAsig = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCdx2.Dispose()
            dapCdx2.Dispose()
            If darCdx2 IsNot Nothing Then darCdx2.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The typed amount must equal mdecTot rounded to two places: 1160.004 rounds to 1160.00 and
    ''' matches 1160, and mdecTot keeps the rounded value. Then mRfc must equal mRfcBenef. Either
    ''' mismatch clears the UUID and returns False.
    ''' </summary>
    Private Function Validar_InfoUuid() As Boolean
        Try
            decTotFac = txtImp.Text
        Catch ex As Exception
            decTotFac = 0
        End Try
        mdecTot = Math.Round(mdecTot, 2)
        If decTotFac <> mdecTot Then
            Beep()
            MessageBox.Show("No coincide el importe indicado  " & Format(decTotFac, "#,##0.00").ToString & _
                    "," & vbCr & "con el del folio fiscal XML UUID_CFDI  " & Format(mdecTot, "#,##0.00").ToString + "",
                "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtUuid.Text = ""
            txtUuid.Focus()
            Return False
        Else
            ' Clears any error mark left on txtUuid.
            ErrorProv.SetError(txtUuid, "")
        End If
        If mRfc <> mRfcBenef Then
            Beep()
            MessageBox.Show("No coincide el Rfc del beneficiario  " & mRfcBenef & _
                    "," & vbCr & "con el del folio fiscal " & mRfc + "",
                "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtUuid.Text = ""
            txtUuid.Focus()
            Return False
        Else
            ErrorProv.SetError(txtUuid, "")
        End If
        Return True
    End Function

    ''' <summary>
    ''' In expense mode, unless character 27 of modVecCxp is "1", a change of retention type drops
    ''' the retention accounts already picked and refreshes the account buttons.
    ''' </summary>
    Private Sub cmbRet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRet.SelectedIndexChanged
        If txtAlm.Text = strAlmGto Then
            If Mid(modVecCxp, 27, 1) <> "1" Then
                'Gasto por depto. y ctacnt= mesPre. 2014*07*02.
                mCtaIvaRet = ""
                mNomCtaIvaRet = ""
                mCtaIsrRet = ""
                mNomCtaIsrRet = ""
                Exhibir_IvaIsr()
            End If
        End If

        ' Index 4 is the only retention type that shows chkTot.
        If cmbRet.SelectedIndex = 4 Then
            chkTot.Visible = True
        Else
            chkTot.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Indexes 0 and 4, and no selection (-1), hide both buttons; 1 and 2 show both; 3 shows only
    ''' btnIva.
    ''' </summary>
    Private Sub Exhibir_IvaIsr()
        Select Case cmbRet.SelectedIndex
            Case 0
                btnIva.Visible = False
                btnIsr.Visible = False
            Case 1, 2
                btnIva.Visible = True
                btnIsr.Visible = True
            Case 3
                btnIva.Visible = True
                btnIsr.Visible = False
            Case Else
                btnIva.Visible = False
                btnIsr.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Picks an account from the catalogue dialogs; when character 22 of modVecCxp is "1", a
    ''' department or location (by character 26) is chosen first and an empty modClaveCec stops
    ''' before the account. The account left in modClaveCnt and modNomCta becomes the VAT retention
    ''' account for types 1 and 2, the freight account for type 3, and is not stored for other
    ''' types.
    ''' </summary>
    Private Sub btnIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIva.Click
        Select Case Mid(modVecCxp, 22, 1)
            Case "1"
                '2011*06*16.
                'Gto. por depto. o por local y 1cc=(0)=depto o 1=local.
                If Mid(modVecCxp, 26, 1) = "1" Then
                    mStaGto = 0
                    mGto = 0
                    Dim fcnm As New frmCxp_ConsultarDep
                    fcnm.ShowDialog()
                Else 'Local.
                    mStaGto = 1
                    mGto = 1
                    Dim fcnm As New frmCxp_ConsultarLoc
                    fcnm.ShowDialog()
                End If
                If modClaveCec = "" Then Exit Sub
                If Mid(modVecCxp, 26, 1) = "1" Then
                    mStaGto = 0
                    mGto = 0
                    Dim fcnm As New frmCxp_CatCtaDesMay
                    fcnm.ShowDialog()
                Else
                    mStaGto = 1
                    mGto = 1
                    Dim fcnm As New frmCxp_CatCtaDesMay2
                    fcnm.ShowDialog()
                End If
            Case Else
                ' Errors raised while showing the dialogs are ignored here, and the selection
                ' below still runs.
                Try
                    If Mid(modVecCxp, 26, 1) = "1" Then
                        mStaGto = 0
                        mGto = 0
                        Dim fcnm As New frmCxp_CatCtaDesMay
                        fcnm.ShowDialog()
                    Else
                        mStaGto = 1
                        mGto = 1
                        Dim fcnm As New frmCxp_CatCtaDesMay2
                        fcnm.ShowDialog()
                    End If
                Catch ex As Exception
                End Try
        End Select
        Select Case cmbRet.SelectedIndex
            Case 1, 2
                mCtaIvaRet = modClaveCnt
                mNomCtaIvaRet = modNomCta
            Case 3
                mCtaFle = modClaveCnt
                mNomCtaFle = modNomCta
        End Select
    End Sub
End Class
End Namespace
