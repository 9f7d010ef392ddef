Namespace TelveNix.Pruebas
''' <summary>
''' frmCxp_Movimientos (purchases and payments, their vouchers and DIOT rows), with
''' frmCxp_ConsultarPagosMult (a payment spread over documents) and frmCxp_Prorrateo (an expense
''' split over accounts). Keys: suppliers 5000x, documents V..., types 50x, bank 51, warehouse
''' 501, department 501, accounts 95xx.
''' </summary>
<Collection("BD")>
Public Class MovimientosTests
    Implements IDisposable

    ''' <summary>
    ''' Rebuilds the seed data before each test, because xUnit creates a new instance of the class
    ''' for every test. Every insert is preceded by a delete of the same keys, so leftovers from an
    ''' earlier run or test never cause a duplicate-key failure. The Collection attribute keeps
    ''' these tests from running in parallel with others in the "BD" collection that share the same
    ''' databases.
    ''' </summary>
    Public Sub New(ByVal amb As AmbienteBD)
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpePrv WHERE OpePrv_Cve IN (@p0, @p1)", "50001", "50002")
        ' 50001 is in a zone with VAT 8 %, 50002 has no zone (VAT of the parameters, 16 %).
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom, OpePrv_Cta, OpePrv_CtaNom, OpePrv_Zon, OpePrv_Dia, OpePrv_Cre) VALUES (@p0, 'MOV500101AA1', 'MOVS PROVEEDOR UNO', '9501-0001', 'PROVEEDOR UNO', @p1, 30, 50000)", "50001", "501")
        ' Supplier 50002 is inserted without OpePrv_Zon. The purchase tests therefore expect it to
        ' take the 16 % VAT from the parameters, while 50001 takes 8 % through zone 501.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom, OpePrv_Cta, OpePrv_CtaNom, OpePrv_Dia, OpePrv_Cre) VALUES (@p0, 'MOV500101AA2', 'MOVS PROVEEDOR DOS', '9501-0002', 'PROVEEDOR DOS', 30, 50000)", "50002")
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeZon WHERE OpeZon_Cve = @p0", "501")
        ' The same parameter feeds both the zone key and OpeZon_Iva. Zone 501 therefore points at
        ' the OpeIva row with key 501, which gets rate 8 on the next insert.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeZon (OpeZon_Cve, OpeZon_Nom, OpeZon_Iva) VALUES (@p0, 'MOVS FRONTERA', @p0)", "501")
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeIva WHERE OpeIva_Clave = @p0", "501")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeIva VALUES (@p0, 8)", "501")
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeAlm WHERE OpeAlm_Clave IN (@p0, @p1)", "501", "502")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeAlm VALUES (@p0, 'MOVS ALMACEN', '9503-0001', 'INVENTARIO')", "501")
        ' Warehouse 502's account 9509-0001 is never added to CntCat. The 95% delete below also
        ' clears any earlier copy, so Guardar must report it as missing.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeAlm VALUES (@p0, 'MOVS SIN CUENTA', '9509-0001', 'NO EXISTE')", "502")
        Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpTip WHERE CxpTip_Tip IN (@p0, @p1)", "501", "502")
        ' CxpTip_Nat '1' marks type 501 as a purchase (charged to the supplier's credit). Type
        ' 502, with '0', is used as the payment type.
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpTip (CxpTip_Tip, CxpTip_Des, CxpTip_Nat) VALUES (@p0, 'MOVS COMPRA', '1')", "501")
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpTip (CxpTip_Tip, CxpTip_Des, CxpTip_Nat) VALUES (@p0, 'MOVS PAGO', '0')", "502")
        Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpDep WHERE CxpDep_Cve = @p0", 501)
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpDep VALUES (@p0, 'MOVS DEPARTAMENTO')", 501)
        Ejecutar(modstrcnnBDCnt, "DELETE FROM ChpBan WHERE ChpBan_Num = @p0", "51")
        Ejecutar(modstrcnnBDCnt, "INSERT INTO ChpBan (ChpBan_Num, ChpBan_Nom, ChpBan_Suc, ChpBan_Cta, ChpBan_CtaCnt) VALUES (@p0, 'MOVS BANCO', 'CENTRO', '5100123', '9502-0001')", "51")
        ' The chart's 95xx accounts are deleted before being recreated. This avoids duplicates and
        ' drops any column values a test changed.
        Ejecutar(modstrcnnBDCnt, "DELETE FROM CntCat WHERE CntCat_Clave LIKE '95%'")
        ' Yearly extension rows (CntCatAdi) that some tests insert for 9505-xxxx are cleared here.
        ' Without this, a later test would see an extension it did not create and its budget
        ' messages would change.
        Ejecutar(modstrcnnBDCnt, "DELETE FROM CntCatAdi WHERE CntCatAdi_Cta LIKE '95%'")
        ' Every account the tests use is inserted, except 9509-0001. Each gets CntCat_Pre12 = 100,
        ' which the budget tests use as the limit the 1,160 expenses and the split shares are
        ' compared with.
        For Each strCta In {"9501-0001", "9501-0002", "9502-0001", "9503-0001", "9504-0001", "9504-0002", "9505-0001", "9505-0002", "9505-0003"}
            Ejecutar(modstrcnnBDCnt, "INSERT INTO CntCat (CntCat_Clave, CntCat_Nombre, CntCat_Cen, CntCat_Pre12) VALUES (@p0, @p1, @p2, 100)", strCta, "MOVS " & strCta, StrDup(100, "1"))
        Next
    End Sub

    ''' <summary>The parameters' globals this class changes (options, VAT accounts, moddecImp) back from CxpPrm.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Options set with Opcion and Mid, and the VAT accounts set by Abrir, are process-wide
        ' globals. Rereading the parameters here keeps one test's options from reaching the next.
        modInicio.Leer_Parametros()
    End Sub

    ''' <summary>The screen as the menu opens it, with our VAT accounts in the parameters' globals.</summary>
    Private Shared Function Abrir() As frmCxp_Movimientos
        ' These globals are set before the form is created, so the form sees the 9504 accounts
        ' that the voucher assertions expect on the VAT lines.
        modCtaIva = "9504-0001" : modNomCtaIva = "IVA ACREDITABLE"
        modCtaIva2 = "9504-0002" : modNomCtaIva2 = "IVA PENDIENTE"
        Dim frm As New frmCxp_Movimientos
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' Uses the Mid statement to overwrite one character of the option string in place, counting
    ''' from 1. Opcion(15), for example, sets the 15th character to "1". Tests turn an option back
    ''' off with Mid(..., "0") directly.
    ''' </summary>
    Private Shared Sub Opcion(ByVal intPos As Integer)
        Mid(modVecCxp, intPos, 1) = "1"
    End Sub

    Private Shared Sub Enter(ByVal frm As Form, ByVal txt As TextBox)
        ' The handler is found by a name built from the control. For frm.txtImp, it calls
        ' "txtImp_KeyDown" with an Enter key, just as pressing Enter in that box would.
        Invoca(frm, txt.Name & "_KeyDown", txt, New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>A purchase typed as the user does: supplier, type, warehouse, document, amount, the "0" UUID.</summary>
    Private Shared Sub Compra(ByVal frm As frmCxp_Movimientos, ByVal strPrv As String, ByVal strDoc As String, ByVal strImp As String, Optional ByVal strAlm As String = "501")
        ' The order matters: supplier, type and warehouse are in place before Enter on the
        ' document and on the amount. The form reads them while handling those keys. btnZro then
        ' fills the UUID with zeros, as the Uuid test shows.
        frm.txtPrv.Text = strPrv
        frm.txtTip.Text = "501"
        frm.txtAlm.Text = strAlm
        frm.txtDoc.Text = strDoc
        Enter(frm, frm.txtDoc)
        frm.txtImp.Text = strImp
        Enter(frm, frm.txtImp)
        frm.btnZro.PerformClick()
    End Sub

    ''' <summary>Supplier, payment type and bank of a payment.</summary>
    Private Shared Sub Pago(ByVal frm As frmCxp_Movimientos, ByVal strPrv As String)
        frm.txtPrv.Text = strPrv
        ' Type 502 is the payment type seeded with nature '0'. Bank 51 is the seeded bank whose
        ' account 9502-0001 appears on the payment vouchers.
        frm.txtTip.Text = "502"
        frm.txtBan.Text = "51"
    End Sub

    Private Shared Function Folio(ByVal strTip As String) As Integer
        ' The folio column name is built from the current month. In July, for example, it reads
        ' CntTipPol_Fol07. Tests read it before saving, so the new voucher is "PC" or "PE", the
        ' month in two digits, and folio + 1 in six digits (folio 41 in July gives PC07000042).
        Return CInt(Escalar(modstrcnnBDCnt, "SELECT CntTipPol_Fol" & Format(Today.Month, "00") & " FROM CntTipPol WHERE CntTipPol_Clave = @p0", strTip))
    End Function

    ''' <summary>The voucher's lines as "account debit/credit; ...".</summary>
    Private Shared Function Lineas(ByVal strPol As String) As String
        ' The lines come in CntCdx_Con order, so the expected strings also check the order of the
        ' lines, not only their amounts. Debit and credit are each formatted with two decimals.
        Return String.Join("; ", Tabla(modstrcnnBDCnt, "SELECT * FROM CntCdx WHERE CntCdx_Clave = @p0 ORDER BY CntCdx_Con", strPol).Rows.Cast(Of DataRow).
                           Select(Function(r) r("CntCdx_Cta").ToString.Trim & " " & Format(r("CntCdx_Deb"), "0.00") & "/" & Format(r("CntCdx_Hab"), "0.00")))
    End Function

    ''' <summary>The voucher's DIOT rows as "key tip base VAT, ...".</summary>
    Private Shared Function Dots(ByVal strPol As String) As String
        ' Rows are ordered by DotDoc_Cve. In the expected strings, that key is a type digit (0 for
        ' a purchase, 1 for a payment) followed by the supplier and the document, as in
        ' "050001V5101".
        Return String.Join(", ", Tabla(modstrcnnBDDot, "SELECT * FROM DotDoc WHERE DotDoc_Pol = @p0 ORDER BY DotDoc_Cve", strPol).Rows.Cast(Of DataRow).
                           Select(Function(r) r("DotDoc_Cve").ToString.Trim & " " & r("DotDoc_Tip").ToString & " " & Format(r("DotDoc_VaTot"), "0.00") & " " & Format(r("DotDoc_IvaTot"), "0.00")))
    End Function

    ''' <summary>Sum of one column of the document's CxpCdx rows.</summary>
    Private Shared Function Cdx(ByVal strCol As String, ByVal strPrv As String, ByVal strDoc As String) As Decimal
        ' Adds up every CxpCdx row of the supplier and document. A payment is therefore checked
        ' against the total debit posted to the document, not a single row.
        Return CDec(Escalar(modstrcnnBDCxp, "SELECT SUM(" & strCol & ") FROM CxpCdx WHERE CxpCdx_Prv = @p0 AND CxpCdx_Doc = @p1", strPrv, strDoc))
    End Function

    ''' <summary>The supplier's documents as frmCxp_Movimientos shows them through its document lookup (aDoc → aSal); the dialog is closed without a pick.</summary>
    Private Shared Function Saldos(ByVal frm As frmCxp_Movimientos) As Dictionary(Of String, Decimal)
        ' Each document maps to the balance shown in the lookup grid. If the grid lists the same
        ' trimmed document twice, the later row overwrites the earlier one. The supplier must
        ' already be in txtPrv, since the lookup lists that supplier's documents.
        Dim dic As New Dictionary(Of String, Decimal)
        ' The first item of txtDoc's context menu opens frmCxp_ConsultarDocs. The action only
        ' reads its grid's DataView and picks nothing.
        EnDialogo(Sub() frm.txtDoc.ContextMenu.MenuItems(0).PerformClick(),
                  Sub(d)
                      For Each drv As DataRowView In DirectCast(DirectCast(d, frmCxp_ConsultarDocs).grdDoc.DataSource, DataView)
                          dic(drv("aDoc").ToString.Trim) = CDec(drv("aSal"))
                      Next
                  End Sub)
        Return dic
    End Function

    ''' <summary>Runs abrir and acts on the dialogs it opens one after another, one action each.</summary>
    Private Shared Sub EnDialogos(ByVal abrir As Action, ByVal ParamArray hacer() As Action(Of Form))
        ' Forms already open before abrir runs are remembered here, so the main form and any
        ' earlier window are never taken as one of the dialogs.
        Dim lstVistas = Application.OpenForms.Cast(Of Form).ToList()
        Dim intN As Integer = 0
        ' A WinForms timer ticks on the UI thread. Its Tick can therefore run while abrir is
        ' blocked inside a modal dialog's message loop. Every 100 ms it looks for a dialog that
        ' has not been handled yet.
        Using tmr As New Timer With {.Interval = 100, .Enabled = True}
            AddHandler tmr.Tick, Sub()
                                     ' The first visible form not yet seen is the next dialog.
                                     ' Message boxes are skipped so that a warning shown along the
                                     ' way is not taken for a dialog and closed by the wrong
                                     ' action.
                                     Dim dlg = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso Not lstVistas.Contains(f) AndAlso f.GetType.Name <> "MessageBoxForm")
                                     ' Once every action has been used, later dialogs are left
                                     ' alone. If there are more actions than dialogs, the extra
                                     ' actions never run.
                                     If dlg Is Nothing OrElse intN >= hacer.Length Then Exit Sub
                                     ' The dialog is recorded before its action runs, so a tick
                                     ' that fires while the action is still working cannot hand
                                     ' the same dialog to the next action.
                                     lstVistas.Add(dlg)
                                     intN += 1
                                     hacer(intN - 1)(dlg)
                                     ' A dialog the action did not close itself is closed here,
                                     ' which lets abrir's modal call return and the next dialog
                                     ' open.
                                     If Not dlg.IsDisposed AndAlso dlg.Visible Then dlg.Close()
                                 End Sub
            ' abrir runs inside the Using block, so the timer is stopped and disposed only after
            ' every dialog it opened has been handled.
            abrir()
        End Using
    End Sub

    Private Shared Sub EligeCuenta(ByVal dlg As Form, ByVal strCta As String)
        ' The account is typed into the catalog's search box, and the grid's double-click handler
        ' is then called. This picks whatever row the grid is on after the search, as a user's
        ' double-click would.
        Dim cat = DirectCast(dlg, frmCxp_CatCtaDesMay)
        cat.txtCta.Text = strCta
        Invoca(cat, "grdCuenta_DoubleClick", cat.grdCuenta, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub Compra_DeDosProveedores_DocumentoMovimientoPolizaConFolioYDiot()
        ' Option 15 is on for this save. The saves below are expected to write DIOT rows as well
        ' as the voucher lines.
        Opcion(15)
        Using msj As New Mensajes, frm = Abrir()
            Dim intFol As Integer = Folio("PC")
            ' At 8 %, the amount 1080 splits into 1000 + 80. The voucher debits the warehouse
            ' account 9503-0001 with 1000 and the creditable VAT account with 80, and credits the
            ' supplier's account with 1080.
            Compra(frm, "50001", "V5101", "1080")
            frm.GuardarToolStripButton.PerformClick()
            Compra(frm, "50002", "V5102", "1160")
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("", msj.ToString)
            ' Both purchases take consecutive folios of type PC, so the second voucher is folio +
            ' 2.
            Dim strPol1 = "PC" & Format(Today.Month, "00") & Format(intFol + 1, "000000")
            Dim strPol2 = "PC" & Format(Today.Month, "00") & Format(intFol + 2, "000000")
            ' The document key is supplier, document and installment: "50001" & "V5101" & "01".
            Assert.Equal(1080D, CDec(Escalar(modstrcnnBDCxp, "SELECT CxpDoc_Imp FROM CxpDoc WHERE CxpDoc_Cve = @p0 AND CxpDoc_Pol = @p1", "50001V510101", strPol1)))
            Assert.Equal(1160D, CDec(Escalar(modstrcnnBDCxp, "SELECT CxpDoc_Imp FROM CxpDoc WHERE CxpDoc_Cve = @p0 AND CxpDoc_Pol = @p1", "50002V510201", strPol2)))
            Assert.Equal(1080D, Cdx("CxpCdx_Hab", "50001", "V5101"))
            Assert.Equal(1160D, Cdx("CxpCdx_Hab", "50002", "V5102"))
            ' The second supplier has no zone: 16 %, not the first one's 8 %.
            Assert.Equal("9503-0001 1000.00/0.00; 9504-0001 80.00/0.00; 9501-0001 0.00/1080.00", Lineas(strPol1))
            Assert.Equal("9503-0001 1000.00/0.00; 9504-0001 160.00/0.00; 9501-0002 0.00/1160.00", Lineas(strPol2))
            Assert.Equal("050001V5101 0 1000.00 80.00", Dots(strPol1))
            Assert.Equal("050002V5102 0 1000.00 160.00", Dots(strPol2))
            ' Saldos lists the documents of whatever supplier is in txtPrv, so it is switched to
            ' 50002 first.
            frm.txtPrv.Text = "50002"
            Assert.Equal(1160D, Saldos(frm)("V5102"))
        End Using
        ' A supplier at 10 % (a withholding group) as a new screen's first purchase: its DIOT row, from the national groups.
        Ejecutar(modstrcnnBDOpe, "UPDATE OpeIva SET OpeIva_Iva = 10 WHERE OpeIva_Clave = @p0", "501")
        Using msj As New Mensajes, frm = Abrir()
            Dim intFol As Integer = Folio("PC")
            Compra(frm, "50001", "V5104", "900")
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("", msj.ToString)
            ' The expected DIOT row keeps the 1000 base and 80 VAT, even though this purchase is
            ' 900 and the zone's rate is now 10 %.
            Assert.Equal("050001V5104 0 1000.00 80.00", Dots("PC" & Format(Today.Month, "00") & Format(intFol + 1, "000000")))
        End Using
    End Sub

    ''' <summary>Started again on the same data, the program names its DIOT database: a purchase still writes its DIOT row.</summary>
    <Fact>
    Public Sub Compra_TrasUnSegundoInicio_EscribeSuDiot()
        ' Clearing the DIOT database name makes Iniciar run as it would in a new process, so the
        ' test checks that startup itself names that database again.
        modstrBDDot = Nothing           ' as in a new process
        Using msj As New Mensajes
            ' If Iniciar fails, the collected messages become the assertion's failure text.
            Assert.True(modInicio.Iniciar(), msj.ToString)
        End Using
        Opcion(15)
        Using msj As New Mensajes, frm = Abrir()
            Dim intFol As Integer = Folio("PC")
            Compra(frm, "50002", "V5103", "1160")
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("", msj.ToString)
            Assert.Equal("050002V5103 0 1000.00 160.00", Dots("PC" & Format(Today.Month, "00") & Format(intFol + 1, "000000")))
        End Using
    End Sub

    <Fact>
    Public Sub Pago_DeUnDocumento_BajaSuSaldoPolizaConTraspasoDeIvaYDiot()
        ' Options 8 and 15 are on. With them, the payment voucher below carries the VAT transfer
        ' lines and a payment DIOT row.
        Opcion(8) : Opcion(15)
        Using msj As New Mensajes, frm = Abrir()
            Compra(frm, "50001", "V5201", "1080")
            frm.GuardarToolStripButton.PerformClick()
            Pago(frm, "50001")
            Assert.Equal(1080D, Saldos(frm)("V5201"))
            ' The payment's document is picked through the same lookup: the grid row whose trimmed
            ' aDoc is V5201 is made current, and Insertar takes it into txtDoc.
            EnDialogo(Sub() frm.txtDoc.ContextMenu.MenuItems(0).PerformClick(),
                      Sub(d)
                          Dim docs = DirectCast(d, frmCxp_ConsultarDocs)
                          docs.grdDoc.CurrentRowIndex = DirectCast(docs.grdDoc.DataSource, DataView).Cast(Of DataRowView).ToList.FindIndex(Function(r) r("aDoc").ToString.Trim = "V5201")
                          docs.InsertarToolStripButton.PerformClick()
                      End Sub)
            Assert.Equal("V5201", frm.txtDoc.Text)
            ' Paying 540 of the 1080 document: 540 / 1.08 = 500 base. The remaining 40 is the VAT
            ' moved from the pending account 9504-0002 to the creditable 9504-0001.
            frm.txtImp.Text = "540"
            Enter(frm, frm.txtImp)
            Dim intFol As Integer = Folio("PE")
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("", msj.ToString)
            Assert.Equal(540D, Cdx("CxpCdx_Deb", "50001", "V5201"))
            ' Supplier against bank, and the VAT of the paid half (8 % of 500) moved to the creditable account.
            Dim strPol = "PE" & Format(Today.Month, "00") & Format(intFol + 1, "000000")
            Assert.Equal("9501-0001 540.00/0.00; 9502-0001 0.00/540.00; 9504-0002 40.00/0.00; 9504-0001 0.00/40.00", Lineas(strPol))
            ' The payment's DIOT row: the paid half of the purchase's 8 % group.
            Assert.Equal("150001V5201 1 500.00 40.00", Dots(strPol))
            Pago(frm, "50001")
            ' After the payment, the lookup shows the balance 1080 − 540 = 540.
            Assert.Equal(540D, Saldos(frm)("V5201"))
        End Using
    End Sub

    <Fact>
    Public Sub PagoMultiple_RepartidoEnDosDocumentos_BajaAmbosSaldos()
        ' Option 13 is added to 8 and 15. With it, Enter on the payment amount opens
        ' frmCxp_ConsultarPagosMult, where the amount is spread over documents.
        Opcion(8) : Opcion(13) : Opcion(15)
        Using msj As New Mensajes, frm = Abrir()
            Compra(frm, "50002", "V5301", "1160")
            frm.GuardarToolStripButton.PerformClick()
            Compra(frm, "50002", "V5302", "580")
            frm.GuardarToolStripButton.PerformClick()
            Pago(frm, "50002")
            frm.txtImp.Text = "700"
            ' The assertion also checks which dialog opened: EnDialogo's result is compared with
            ' the spread dialog's name.
            Assert.Equal("frmCxp_ConsultarPagosMult", EnDialogo(Sub() Enter(frm, frm.txtImp),
                Sub(d)
                    Dim pag = DirectCast(d, frmCxp_ConsultarPagosMult)
                    Dim lst = DirectCast(pag.grdDoc.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("aDoc").ToString.Trim).ToList
                    ' 500 goes to V5301 and 200 to V5302, together the 700 of the payment. After
                    ' the second entry the dialog is expected to have closed itself.
                    For Each par In {Tuple.Create("V5301", "500"), Tuple.Create("V5302", "200")}
                        ' The row is found by document in a list built before any payment, so the
                        ' indexes stay those of the grid's rows.
                        pag.grdDoc.CurrentRowIndex = lst.IndexOf(par.Item1)
                        Invoca(pag, "grdDoc_Click", pag.grdDoc, EventArgs.Empty)
                        pag.txtPag.Text = par.Item2
                        Invoca(pag, "txtPag_KeyDown", pag.txtPag, New KeyEventArgs(Keys.Enter))
                    Next
                    Assert.False(pag.Visible)
                End Sub))
            Dim intFol As Integer = Folio("PE")
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("", msj.ToString)
            Dim strPol = "PE" & Format(Today.Month, "00") & Format(intFol + 1, "000000")
            ' The VAT of the paid shares, 16 % of 700 / 1.16, moved to the creditable account; a DIOT row per document.
            Assert.Equal("9501-0002 700.00/0.00; 9502-0001 0.00/700.00; 9504-0002 96.55/0.00; 9504-0001 0.00/96.55", Lineas(strPol))
            ' The DIOT rows are per document: 500 / 1.16 = 431.03 with 68.97, and 200 / 1.16 =
            ' 172.41 with 27.59. Their VAT adds to 96.56, one cent more than the voucher's single
            ' figure.
            Assert.Equal("150002V5301 1 431.03 68.97, 150002V5302 1 172.41 27.59", Dots(strPol))
            Assert.Equal(500D, Cdx("CxpCdx_Deb", "50002", "V5301"))
            Assert.Equal(200D, Cdx("CxpCdx_Deb", "50002", "V5302"))
            ' The payment's concept names every paid document with its installment, then the
            ' supplier's name.
            Assert.Equal("PAGO F/ V5301/01, V5302/01, MOVS PROVEEDOR DOS", CStr(Escalar(modstrcnnBDCxp, "SELECT CxpCdx_Des FROM CxpCdx WHERE CxpCdx_Doc = @p0 AND CxpCdx_Deb > 0", "V5302")))
            Pago(frm, "50002")
            Dim dic = Saldos(frm)
            ' Balances after the spread: 1160 − 500 = 660 and 580 − 200 = 380.
            Assert.Equal(660D, dic("V5301"))
            Assert.Equal(380D, dic("V5302"))
            ' A spread whose CxpCdx row is refused (a concept past CxpCdx_Des, as over many documents) writes no CxpImp row with the former payment's pointer.
            Compra(frm, "50002", "V5303", "116")
            frm.GuardarToolStripButton.PerformClick()
            Pago(frm, "50002")
            frm.txtImp.Text = "100"
            EnDialogo(Sub() Enter(frm, frm.txtImp),
                      Sub(d)
                          Dim pag = DirectCast(d, frmCxp_ConsultarPagosMult)
                          pag.grdDoc.CurrentRowIndex = DirectCast(pag.grdDoc.DataSource, DataView).Cast(Of DataRowView).ToList.FindIndex(Function(r) r("aDoc").ToString.Trim = "V5303")
                          Invoca(pag, "grdDoc_Click", pag.grdDoc, EventArgs.Empty)
                          pag.txtPag.Text = "100"
                          Invoca(pag, "txtPag_KeyDown", pag.txtPag, New KeyEventArgs(Keys.Enter))
                      End Sub)
            ' The concept global is set after the spread and before saving, so the spread itself
            ' still succeeds and only the CxpCdx write is expected to fail.
            modConcepto = StrDup(201, "X")
            frm.GuardarToolStripButton.PerformClick()
            Assert.Contains("Error al actualizar datos", msj.ToString)
            ' The CxpImp key is supplier, document and installment, as in CxpDoc.
            Assert.Equal(0, CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpImp WHERE CxpImp_Cve = @p0", "50002V530301")))
        End Using
    End Sub

    ''' <summary>Options 8 and 13, the spread closed with Insertar before any spread: the payment is refused by the screen's own message.</summary>
    <Fact>
    Public Sub PagoMultiple_CerradoConInsertar_DaElMensajeDeLaSuma()
        Opcion(8) : Opcion(13)
        ' Clearing modDavDoc reproduces a session in which no spread has yet filled it.
        modDavDoc = Nothing             ' as before any spread
        Using msj As New Mensajes, frm = Abrir()
            Compra(frm, "50002", "V5401", "1160")
            frm.GuardarToolStripButton.PerformClick()
            Pago(frm, "50002")
            frm.txtImp.Text = "700"
            EnDialogo(Sub() Enter(frm, frm.txtImp),
                      Sub(d) Invoca(d, "tbaPrincipal_ButtonClick", Nothing, New ToolBarButtonClickEventArgs(DirectCast(d, frmCxp_ConsultarPagosMult).tbaPrincipal.Buttons(4))))
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("La suma de documentos no es igual al importe del pago", msj.ToString)
        End Using
    End Sub

    ''' <summary>The bank of a payment shows its logo (ChpBan_Logo, a file of the logos folder), as the parameters screen does.</summary>
    <Fact>
    Public Sub Banco_MuestraSuLogo()
        ' The logos folder path is built from two globals, and backslashes are turned into
        ' slashes.
        Dim strDir As String = (modPathDirZalvirio & modPathDirLog).Replace("\", "/")
        IO.Directory.CreateDirectory(strDir)
        ' The 8 × 4 size is what identifies the saved bitmap when each screen's PictureBox is
        ' checked.
        Using bmp As New Drawing.Bitmap(8, 4)
            bmp.Save(strDir & "/MOVS51.png", Drawing.Imaging.ImageFormat.Png)
        End Using
        Ejecutar(modstrcnnBDCnt, "UPDATE ChpBan SET ChpBan_Logo = @p0 WHERE ChpBan_Num = @p1", "MOVS51.png", "51")
        Using msj As New Mensajes, frm = Abrir()
            Pago(frm, "50001")
            ' Entering bank 51 in the payment is enough for the movements screen to load the logo
            ' named in ChpBan_Logo.
            Assert.Equal(New Drawing.Size(8, 4), frm.PicLogoBanco.Image.Size)
        End Using
        Using msj As New Mensajes, frm As New frmCxp_ManParametros
            frm.Show()
            frm.txtBan.Text = "51"
            Assert.Equal(New Drawing.Size(8, 4), frm.PicLogoBanco.Image.Size)
        End Using
    End Sub

    <Fact>
    Public Sub Prorrateo_GastoRepartidoEnDosCuentas_UnCargoPorCuenta()
        ' Options 26 and 28 are on. With them, the warehouse box's context menu item 5 opens
        ' frmCxp_Prorrateo for this purchase.
        Opcion(26) : Opcion(28)
        Using msj As New Mensajes, frm = Abrir()
            Compra(frm, "50002", "V5401", "1160")
            ' The purchase is typed but not yet saved. The split takes the net 1160 / 1.16 =
            ' 1,000.00 shown in lblTot.
            EnDialogo(Sub() frm.txtAlm.ContextMenu.MenuItems(5).PerformClick(),
                      Sub(d)
                          Dim pro = DirectCast(d, frmCxp_Prorrateo)
                          Assert.Equal("1,000.00", pro.lblTot.Text)
                          For Each par In {Tuple.Create("600", "9505-0001"), Tuple.Create("400", "9505-0002")}
                              pro.txtImp.Text = par.Item1
                              ' Each share's Enter opens two dialogs one after the other: first
                              ' the department picker, then the account catalog. Each gets its own
                              ' action.
                              EnDialogos(Sub() Enter(pro, pro.txtImp), Sub(dep) Elige(dep, "MOVS DEPARTAMENTO"), Sub(cat) EligeCuenta(cat, par.Item2))
                          Next
                          pro.GuardarToolStripButton.PerformClick()
                      End Sub)
            Dim intFol As Integer = Folio("PC")
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("", msj.ToString)
            ' The single warehouse debit is replaced by one debit per account, 600 and 400, which
            ' add up to the net 1000. The VAT and supplier lines stay as in a plain purchase.
            Assert.Equal("9505-0001 600.00/0.00; 9505-0002 400.00/0.00; 9504-0001 160.00/0.00; 9501-0002 0.00/1160.00",
                         Lineas("PC" & Format(Today.Month, "00") & Format(intFol + 1, "000000")))
        End Using
    End Sub

    <Fact>
    Public Sub Imprimir_GuardaElMovimientoYLoMuestraEnElReporte()
        Using msj As New Mensajes, frm = Abrir()
            Compra(frm, "50002", "V5501", "1160")
            Dim rep As claseReporteCxp = Nothing
            ' The report object is taken from the globals while the report dialog is still open.
            ' The Using below disposes it.
            Assert.Equal("frmCxp_ImpReportes", EnDialogo(Sub() frm.ImprimirToolStripButton.PerformClick(), Sub(d) rep = claseReporteCxp.DesdeGlobales()))
            Using rep
                Dim lstDet = rep.Lineas.Where(Function(l) l.Tipo = TipoLineaReporte.Detalle).ToList()
                ' The expected report number is 15, and exactly one detail line, the unsaved
                ' document V5501, is expected.
                Assert.Equal(15, rep.Numero)
                Assert.Equal(1, lstDet.Count)
                Assert.Contains("V5501", lstDet(0).Celdas)
            End Using
            ' Printing also saved the movement, since the document has its 1160 credit in CxpCdx
            ' afterwards.
            Assert.Equal(1160D, Cdx("CxpCdx_Hab", "50002", "V5501"))
            Assert.Equal("", msj.ToString)
        End Using
    End Sub

    <Fact>
    Public Sub Transferir_AbreLaTransferenciaDeMovimientosDelAnoPasado()
        Using msj As New Mensajes, frm = Abrir()
            ' The toolbar's Transferir button is expected to open frmCxp_TrfMovs. The action
            ' closes it at once.
            Assert.Equal("frmCxp_TrfMovs", EnDialogo(Sub() frm.TransferirToolStripButton.PerformClick(), Sub(d) d.Close()))
            Assert.Equal("", msj.ToString)
        End Using
    End Sub

    ''' <summary>The "0" button, and a UUID typed with blanks around it and taken with Enter: each goes into the supplier line's concept.</summary>
    <Fact>
    Public Sub Uuid_CerosOTecleado_PasaAlConceptoDeLaPoliza()
        Using msj As New Mensajes, frm = Abrir()
            Compra(frm, "50002", "V5701", "1160")
            ' The concept is read from the third row of grdCdx2's view. The assertions below
            ' expect it to end with "Uuid:" and the current UUID.
            Dim Concepto = Function() DirectCast(frm.grdCdx2.DataSource, DataView)(2)("aDes").ToString
            Assert.Equal(StrDup(36, "0"), frm.txtUuid.Text)
            Assert.EndsWith("Uuid:" & StrDup(36, "0"), Concepto())
            Dim strUuid As String = "50000000-0000-4000-8000-000000005701"
            ' Typing alone, with blanks around the UUID, must not change the concept. Only Enter
            ' trims the text and puts it into the concept.
            frm.txtUuid.Text = " " & strUuid & " "
            Assert.EndsWith("Uuid:" & StrDup(36, "0"), Concepto())
            Enter(frm, frm.txtUuid)
            Assert.Equal(strUuid, frm.txtUuid.Text)
            Assert.EndsWith("Uuid:" & strUuid, Concepto())
            Assert.Equal("", msj.ToString)
        End Using
    End Sub

    <Fact>
    Public Sub Errores_ProveedorTipoPagoMayorAlSaldoYParcialidadInexistente_DanElMensajeYNoGuardan()
        ' Option 12 is on for the checks below.
        Opcion(12)
        Using msj As New Mensajes, frm = Abrir()
            Compra(frm, "50001", "V5801", "1080")
            frm.GuardarToolStripButton.PerformClick()
            ' Each bad key is reported through the error provider on its own box, not through a
            ' message.
            frm.txtPrv.Text = "50999"
            Assert.Equal("El proveedor no existe", frm.ErrorProv.GetError(frm.txtPrv))
            frm.txtPrv.Text = "50001"
            frm.txtTip.Text = "599"
            Assert.Equal("El tipo de cargo o abono, no existe", frm.ErrorProv.GetError(frm.txtTip))
            frm.txtTip.Text = "502"
            frm.txtBan.Text = "51"
            frm.txtDoc.Text = "V5801"
            Enter(frm, frm.txtDoc)
            ' 1080.01 is one cent more than the document's 1080 balance, the smallest amount that
            ' must be refused.
            frm.txtImp.Text = "1080.01"
            Enter(frm, frm.txtImp)
            ' The log count is taken just before saving, so an entry written by the refused save
            ' would show up in the comparison.
            Dim intLog = CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpSeguridad"))
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("El pago excede al importe del documento.", msj.ToString)
            ' Nothing saved or logged, and the entry stays on screen to be corrected.
            Assert.Equal(0D, Cdx("CxpCdx_Deb", "50001", "V5801"))
            Assert.Equal(intLog, CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpSeguridad")))
            Assert.Equal("V5801", frm.txtDoc.Text)
            ' An installment the document does not have: the message, and nothing to save.
            frm.cmbNum.SelectedIndex = 2
            Assert.Equal("El documento_numero_proveedor no existe", frm.ErrorProv.GetError(frm.txtDoc))
            Assert.False(frm.GuardarToolStripButton.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Guardar's checks: the log of a save names its document, with type A; every voucher line's
    ''' account is checked, the first one too; the monthly budget of an expense counts the amount
    ''' being saved; the yearly one has no extension of the account saved before.
    ''' </summary>
    <Fact>
    Public Sub Guardar_BitacoraCuentasDeLaPolizaYPresupuestoDelGasto()
        Opcion(29)
        ' Warehouse 100 is added only if it is missing, and the Finally block removes it only in
        ' that case, so a row that already existed is left in place.
        Dim bolAlm As Boolean = CInt(Escalar(modstrcnnBDOpe, "SELECT COUNT(*) FROM OpeAlm WHERE OpeAlm_Clave = '100'")) = 0
        If bolAlm Then Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeAlm VALUES ('100', 'MOVS GASTOS', '9503-0001', 'INVENTARIO')")
        Try
            Using msj As New Mensajes, frm = Abrir()
                Dim intLog = CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpSeguridad"))
                Compra(frm, "50002", "V5901", "1160")
                frm.GuardarToolStripButton.PerformClick()
                Dim dtLog = Tabla(modstrcnnBDCxp, "SELECT * FROM CxpSeguridad ORDER BY CxpSeguridad_Con")
                ' A single purchase save is expected to add exactly two log rows. Rows are skipped
                ' by the count taken before, so only the new ones are checked.
                Assert.Equal(intLog + 2, dtLog.Rows.Count)
                For Each r As DataRow In dtLog.Rows.Cast(Of DataRow).Skip(intLog)
                    Assert.Equal("A", r("CxpSeguridad_Tip").ToString)
                    Assert.Contains("V5901, ", r("CxpSeguridad_Act").ToString)
                    Assert.Contains("MOVS PROVEEDOR DOS", r("CxpSeguridad_Act").ToString)
                Next

                ' Warehouse 502's account (the voucher's first line) is not in the chart.
                Compra(frm, "50002", "V5902", "1160", "502")
                frm.GuardarToolStripButton.PerformClick()
                Assert.Equal("No existe la cuenta contable 9509-0001", msj.ToString)
                Assert.Equal(0, CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpDoc WHERE CxpDoc_Doc = @p0", "V5902")))

                ' An expense of 1,160 on account 9505-0003, whose budget this month is 100.
                msj.Textos.Clear()
                Dim Gasto = Sub(strCta As String, strDoc As String)
                                frm.NuevoToolStripButton.PerformClick()
                                frm.txtPrv.Text = "50002"
                                frm.txtTip.Text = "501"
                                ' Context menu item 3 of the warehouse box opens
                                ' frmCxp_CatCtaDesMay2. The picked account must then be the
                                ' voucher's first line.
                                EnDialogo(Sub() frm.txtAlm.ContextMenu.MenuItems(3).PerformClick(),
                                          Sub(d)
                                              Dim cat = DirectCast(d, frmCxp_CatCtaDesMay2)
                                              cat.txtCta.Text = strCta
                                              Invoca(cat, "grdCuenta_DoubleClick", cat.grdCuenta, EventArgs.Empty)
                                          End Sub)
                                frm.txtDoc.Text = strDoc
                                Enter(frm, frm.txtDoc)
                                frm.txtImp.Text = "1160"
                                Enter(frm, frm.txtImp)
                                frm.btnZro.PerformClick()
                                Assert.Equal(strCta, DirectCast(frm.grdCdx2.DataSource, DataView)(0)("aCta").ToString)
                                frm.GuardarToolStripButton.PerformClick()
                            End Sub
                Gasto("9505-0003", "V5903")
                ' With option 29, the 1,160 expense is compared with 9505-0003's budget of 100
                ' this month: 1,160 − 100 = 1,060 over, so nothing is saved.
                Assert.Contains("excede el presupuesto mensual en 1,060.00", msj.ToString)
                Assert.Equal(0, CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpDoc WHERE CxpDoc_Doc = @p0", "V5903")))

                ' Yearly budget: 9505-0002's extension of 5,000 is not 9505-0003's, which has no extension row.
                Ejecutar(modstrcnnBDCnt, "INSERT INTO CntCatAdi (CntCatAdi_Cta, CntCatAdi_AdiAnu) VALUES (@p0, 5000)", "9505-0002")
                ' The monthly check, option 29, is turned off and the yearly one, option 24, is
                ' turned on.
                Mid(modVecCxp, 29, 1) = "0" : Opcion(24)
                Gasto("9505-0002", "V5904")
                Gasto("9505-0003", "V5905")
                Assert.Contains("excede el presupuesto mensual en 1,160.00", msj.ToString)
                ' Of the two expenses, exactly one document is expected to be stored. The one on
                ' 9505-0003 is reported over its budget by the full 1,160.00.
                Assert.Equal(1, CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpDoc WHERE CxpDoc_Doc IN ('V5904', 'V5905')")))
            End Using
        Finally
            If bolAlm Then Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeAlm WHERE OpeAlm_Clave = '100'")
        End Try
    End Sub

    ''' <summary>
    ''' The spread of a cheque of 300.40 over supplier 50003's documents, opened as
    ''' frmCxp_Movimientos opens it: a payment above what is left of the cheque is refused; a
    ''' document's payment entered again replaces the former one, cents included; a payment on a
    ''' document the date filter then hides is handed back too; "-" is no payment.
    ''' </summary>
    <Fact>
    Public Sub PagosMult_PagoMayorAlChequeYPagoCorregido()
        ' Supplier 50003's documents and movements are removed first, so only the two documents
        ' inserted below are listed in the spread.
        Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpDoc WHERE CxpDoc_Prv = @p0", "50003")
        Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpCdx WHERE CxpCdx_Prv = @p0", "50003")
        For Each strDoc In {"V5951", "V5952"}
            ' Both documents have 500 with a credit movement of 500. V5951 is dated the day
            ' before, so the date filter set below can hide V5952 while keeping V5951.
            Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpDoc VALUES (@p0, @p1, '01', @p2, 'MOVS PROVEEDOR TRES', 500, 0, @p3, @p3, 1, '501', NULL, 'CXP')", "50003" & strDoc & "01", strDoc, "50003", If(strDoc = "V5951", Today.AddDays(-1), Today))
            Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpCdx (CxpCdx_Cve, CxpCdx_Doc, CxpCdx_Num, CxpCdx_Prv, CxpCdx_Nom, CxpCdx_Nat, CxpCdx_Deb, CxpCdx_Hab, CxpCdx_Fec, CxpCdx_Ven, CxpCdx_Tca, CxpCdx_Tip) VALUES (@p0, @p1, '01', @p2, 'MOVS PROVEEDOR TRES', '0', 0, 500, @p3, @p3, 1, '501')", "50003" & strDoc & "01", strDoc, "50003", If(strDoc = "V5951", Today.AddDays(-1), Today))
        Next
        ' The dialog reads the supplier and the cheque amount from these globals instead of a
        ' calling screen.
        modClavePrv = "50003" : modNomPrv = "MOVS PROVEEDOR TRES" : moddecImp = 300.4D
        Using msj As New Mensajes
            EnDialogo(Sub() Call New frmCxp_ConsultarPagosMult().ShowDialog(),
                      Sub(d)
                          Dim pag = DirectCast(d, frmCxp_ConsultarPagosMult)
                          Dim Paga = Sub(strDoc As String, strImp As String)
                                         pag.grdDoc.CurrentRowIndex = DirectCast(pag.grdDoc.DataSource, DataView).Cast(Of DataRowView).ToList.FindIndex(Function(r) r("aDoc").ToString = strDoc)
                                         Invoca(pag, "grdDoc_Click", pag.grdDoc, EventArgs.Empty)
                                         pag.txtPag.Text = strImp
                                         Invoca(pag, "txtPag_KeyDown", pag.txtPag, New KeyEventArgs(Keys.Enter))
                                     End Sub
                          Paga("V5952", "100")
                          ' Setting the end date to the day before hides V5952, but its payment of
                          ' 100 must still count against the cheque.
                          pag.dtpFechaFin.Value = Today.AddDays(-1)
                          ' "-" is not taken as a payment, so V5951 gets nothing here.
                          Paga("V5951", "-")
                          ' Of the 300.40 cheque, 100 is already on V5952, leaving 200.40. The 400
                          ' is refused with the cheque message.
                          Paga("V5951", "400")
                          Assert.Equal("El pago excede el importe del cheque", msj.ToString)
                          ' The 100.40 is then replaced by 200.40, not added to it. 100 + 200.40 =
                          ' 300.40 uses up the cheque, and the dialog closes itself.
                          Paga("V5951", "100.40")
                          Paga("V5951", "200.40")
                          Assert.Equal(1, msj.Textos.Count)
                          Assert.False(pag.Visible)
                      End Sub)
        End Using
        ' The dialog hands back its result in globals: nothing left to spread, the concept, and
        ' each document's aPago in modDavDoc.
        Assert.Equal(0D, modDecFalta)
        Assert.Equal("PAGO F/ V5951/01, V5952/01, MOVS PROVEEDOR TRES", modConcepto)
        Assert.Equal({200.4D, 100D}, {"V5951", "V5952"}.Select(Function(d) CDec(modDavDoc.Cast(Of DataRowView).Single(Function(r) r("aDoc").ToString = d)("aPago"))))
    End Sub

    ''' <summary>After a balance no document has (no rows) is cleared with Borrar filtros, the totals and the clicked row are those of the visible rows.</summary>
    <Fact>
    Public Sub PagosMult_FiltroSinFilas_AlQuitarlo_TotalesYRenglonDeLosVisibles()
        ' A separate supplier with two documents of 116 and 232 is used, so the totals expected
        ' below come only from these two.
        Proveedor("20903")
        Documento("20903", "G3001", "01", 116D, #1/15/2026#, Nothing)
        Documento("20903", "G3002", "01", 232D, #1/16/2026#, Nothing)
        modClavePrv = "20903" : modNomPrv = "PROVEEDOR 20903" : moddecImp = 100D
        Using msj As New Mensajes, frm As New frmCxp_ConsultarPagosMult
            frm.Show()
            ' A balance of 999999 under the chosen sign matches no document. Toolbar button 2,
            ' Borrar filtros, must then show both documents again: 2 documents and 116 + 232 =
            ' 348.00 in charges.
            frm.txtImp.Text = "999999"
            frm.cmbSigno.SelectedIndex = 1
            Invoca(frm, "tbaPrincipal_ButtonClick", frm.tbaPrincipal, New ToolBarButtonClickEventArgs(frm.tbaPrincipal.Buttons(2)))
            Assert.Equal({"2", "348.00", "0.00"}, {frm.lblDocs.Text, frm.lblCar.Text, frm.lblAbo.Text})
            ' After the filter is cleared, the clicked row must be the visible G3002, with its
            ' 232.00.
            frm.grdDoc.CurrentRowIndex = DirectCast(frm.grdDoc.DataSource, DataView).Cast(Of DataRowView).ToList.FindIndex(Function(r) r("aDoc").ToString = "G3002")
            Invoca(frm, "grdDoc_Click", frm.grdDoc, EventArgs.Empty)
            Assert.Equal({"G3002", "232.00"}, {frm.lblDoc.Text, frm.lblImp.Text})
            Assert.Equal("", msj.ToString)
        End Using
    End Sub

    ''' <summary>
    ''' The split of a net 1,000 (frmCxp_Prorrateo opened as frmCxp_Movimientos opens it): a share
    ''' over the account's monthly budget is refused with the excess; a share whose account is not
    ''' picked is not counted, nor held to the budget of the account before; an account without an
    ''' extension row has no yearly extension, whatever the account before had; a double-clicked
    ''' share is the one removed; Nuevo hands nothing back.
    ''' </summary>
    <Fact>
    Public Sub Prorrateo_PresupuestoCuentaSinElegirQuitarYCancelar()
        Opcion(26) : Opcion(29)
        ' The split dialog takes its net total from mdecImpTot. mRes is set to 1 so that the final
        ' check of 0 shows Nuevo handed nothing back.
        mdecImpTot = 1000 : mRes = 1
        ' Only 9505-0001 gets a yearly extension of 5,000. 9505-0003 has none, so carrying one
        ' over between accounts would change the yearly message.
        Ejecutar(modstrcnnBDCnt, "INSERT INTO CntCatAdi (CntCatAdi_Cta, CntCatAdi_AdiAnu) VALUES (@p0, 5000)", "9505-0001")
        Using msj As New Mensajes
            EnDialogo(Sub() Call New frmCxp_Prorrateo().ShowDialog(),
                      Sub(d)
                          Dim pro = DirectCast(d, frmCxp_Prorrateo)
                          Dim Parte = Sub(strImp As String, strCta As String)
                                          pro.txtImp.Text = strImp
                                          ' An empty account skips the catalog action. The catalog
                                          ' is then closed without a pick, which leaves the share
                                          ' without an account.
                                          EnDialogos(Sub() Enter(pro, pro.txtImp), Sub(dep) Elige(dep, "MOVS DEPARTAMENTO"), Sub(cat) If strCta <> "" Then EligeCuenta(cat, strCta))
                                      End Sub
                          Parte("500", "9505-0003")
                          ' 500 on 9505-0003 against its budget of 100 is 400.00 over.
                          Assert.Contains("excede el presupuesto mensual en 400.00", msj.ToString)
                          Parte("50", "")
                          ' With no account picked, all 50 is reported as over. Held to
                          ' 9505-0003's budget of 100, it would not exceed.
                          Assert.EndsWith("excede el presupuesto mensual en 50.00" & vbCr, msj.ToString)
                          Mid(modVecCxp, 29, 1) = "0"
                          Parte("300", "")
                          ' With the monthly check off, a share without an account is refused for
                          ' having no account. The registered total stays 0.00, because refused
                          ' shares are not counted.
                          Assert.EndsWith("No existe la cuenta contable", msj.ToString)
                          Assert.Equal("0.00", pro.lblTotReg.Text)
                          Mid(modVecCxp, 24, 1) = "1"
                          Parte("600", "9505-0001")
                          Parte("150", "9505-0003")
                          ' After 600 on 9505-0001 is accepted, 150 on 9505-0003 is reported 50.00
                          ' over the yearly budget. No part of 9505-0001's 5,000 extension is
                          ' applied to it.
                          Assert.Contains("excede el presupuesto anual en 50.00", msj.ToString)
                          Mid(modVecCxp, 24, 1) = "0"
                          Parte("400", "9505-0002")
                          ' 600 + 400 reach the net 1000 and Guardar is enabled.
                          Assert.True(pro.GuardarToolStripButton.Enabled)
                          ' Double-clicking row 1 removes the 400 share on 9505-0002. 600 remains,
                          ' short of 1000, so Guardar is disabled again.
                          pro.grdCdx.CurrentRowIndex = 1
                          Invoca(pro, "grdCdx_DoubleClick", pro.grdCdx, EventArgs.Empty)
                          Dim dav = DirectCast(pro.grdCdx.DataSource, DataView)
                          Assert.Equal("9505-0001", String.Join(",", dav.Cast(Of DataRowView).Select(Function(r) r("aCta").ToString)))
                          Assert.Equal("600.00", pro.lblTotReg.Text)
                          Assert.False(pro.GuardarToolStripButton.Enabled)
                          pro.NuevoToolStripButton.PerformClick()
                      End Sub)
        End Using
        Assert.Equal(0, mRes)
    End Sub
End Class
End Namespace
