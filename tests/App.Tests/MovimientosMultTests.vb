Namespace TelveNix.Pruebas
''' <summary>
''' frmCxp_MovimientosMult: a purchase document registered in installments, keyed supplier +
''' document + number as the other movement screens key it, with due dates by day of the month or
''' by credit days, printed as report 15, and the cases it refuses.
''' </summary>
<Collection("BD")>
Public Class MovimientosMultTests
    ''' <summary>
    ''' Taking the BD collection's AmbienteBD is all the constructor needs; its body keeps nothing.
    ''' </summary>
    Public Sub New(ByVal amb As AmbienteBD)
    End Sub

    ''' <summary>Supplier 60101 (30 credit days), purchase type 611, payment type 612; no W61 documents.</summary>
    Private Shared Sub Preparar()
        ' Each test calls Preparar first and none removes its rows afterwards, so the supplier is
        ' deleted before it is inserted again.
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpePrv WHERE OpePrv_Cve = @p0", "60101")
        ' The 30 in OpePrv_Dia is what Vencimientos later expects to see in cmbDias.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom, OpePrv_Dia, OpePrv_Cre) VALUES (@p0, @p1, @p2, @p3, @p4)",
                 "60101", "WMM260101AA1", "W PROVEEDOR MULT", 30, 90000D)
        Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpTip WHERE CxpTip_Tip IN (@p0, @p1)", "611", "612")
        ' 611 gets Nat '1' and 612 gets Nat '0'; the refusal test expects 612 to be rejected with
        ' "Sólo se permiten abonos."
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpTip (CxpTip_Tip, CxpTip_Des, CxpTip_Nat) VALUES (@p0, @p1, @p2)", "611", "W FACTURA", "1")
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpTip (CxpTip_Tip, CxpTip_Des, CxpTip_Nat) VALUES (@p0, @p1, @p2)", "612", "W PAGO", "0")
        ' Documents and movements starting with W61 from earlier runs are cleared, so document
        ' numbers are free again and Documentos reads only this run's rows.
        Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpDoc WHERE CxpDoc_Doc LIKE @p0", "W61%")
        Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpCdx WHERE CxpCdx_Doc LIKE @p0", "W61%")
    End Sub

    ''' <summary>Supplier, type, document and count typed in; the amount typed without Enter.</summary>
    Private Shared Sub Captura(ByVal frm As frmCxp_MovimientosMult, ByVal strDoc As String, ByVal intCuotas As Integer, ByVal strImp As String)
        frm.txtPrv.Text = "60101"
        frm.txtTip.Text = "611"
        frm.txtDocA.Text = strDoc
        ' The combo's index is the installment count minus one, so 3 installments means index 2.
        frm.cmbNum.SelectedIndex = intCuotas - 1
        ' The amount is not confirmed with Enter, so the save itself has to read txtImp.
        frm.txtImp.Text = strImp
    End Sub

    Private Shared Function Documentos(ByVal strDoc As String) As DataTable
        ' The key ends in the installment number, so ordering by it returns 00, 01, 02 and so on;
        ' column 3 holds CxpDoc_Tca.
        Return Tabla(modstrcnnBDCxp, "SELECT CxpDoc_Cve, CxpDoc_Imp, CxpDoc_Ven, CxpDoc_Tca FROM CxpDoc WHERE CxpDoc_Doc = @p0 ORDER BY CxpDoc_Cve", strDoc)
    End Function

    <Fact>
    Public Sub Registrar_TresCuotas_TresRenglonesQueModificaManModCdx()
        Preparar()
        Using msj As New Mensajes With {.Respuesta = DialogResult.Yes}, frm As New frmCxp_MovimientosMult
            frm.Show()
            ' The rows are later expected to hold 1000 each and 3000 in total, so the typed amount
            ' applies to every installment and is not split among them.
            Captura(frm, "W6100001", 3, "1000")
            frm.txtTca.Text = "17.5"
            frm.GuardarToolStripButton.PerformClick()
            ' The save shows exactly one message box, which Mensajes answers with Yes.
            Assert.Single(msj.Textos)
        End Using
        Dim dt = Documentos("W6100001")
        ' Each key is supplier 60101, then document W6100001, then installment 01 to 03.
        Assert.Equal({"60101W610000101", "60101W610000102", "60101W610000103"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        Assert.All(dt.Rows.Cast(Of DataRow), Sub(r) Assert.Equal({1000D, 17.5D}, {CDec(r(1)), CDec(r(3))}))
        Assert.Equal(3000D, CDec(Escalar(modstrcnnBDCxp, "SELECT SUM(CxpCdx_Hab) FROM CxpCdx WHERE CxpCdx_Prv = @p0 AND CxpCdx_Doc = @p1", "60101", "W6100001")))
        ' frmCxp_ManModCdx (accounting link off) changes installment 02 through its own key.
        Dim strCnx As String = modStaCnx
        ' Only the first position of modVecCxp is replaced; the Finally block rereads the
        ' parameters instead of restoring a saved copy, and modStaCnx is saved and restored on its
        ' own.
        modVecCxp = "0" & Mid(modVecCxp, 2)
        Try
            Using msj As New Mensajes, frm As New frmCxp_ManModCdx
                frm.Show()
                frm.txtDoc.Text = "W6100001"
                Dim dav = DirectCast(frm.grdDoc.DataSource, DataView)
                ' Filtering by txtDoc leaves only this document's installments, so matching aNum
                ' alone picks the row; grdDoc_Click is private and is reached through Invoca.
                frm.grdDoc.CurrentRowIndex = Enumerable.Range(0, dav.Count).First(Function(i) CStr(dav(i)("aNum")) = "02")
                Invoca(frm, "grdDoc_Click", frm.grdDoc, EventArgs.Empty)
                frm.txtAboX.Text = "1,500.00"
                frm.GuardarToolStripButton2.PerformClick()
                Assert.Equal("", msj.ToString)
            End Using
        Finally
            modInicio.Leer_Parametros()
            modStaCnx = strCnx
        End Try
        ' Only installment 02 changes, to 1500, which shows that ManModCdx found the row by the
        ' same supplier + document + number key.
        Assert.Equal(1500D, CDec(Escalar(modstrcnnBDCxp, "SELECT CxpDoc_Imp FROM CxpDoc WHERE CxpDoc_Cve = @p0", "60101W610000102")))
    End Sub

    ''' <summary>
    ''' Position 3 of modVecCxp picks the default: "1" day of the month (one month apart), otherwise
    ''' credit days (cmbDias apart). Either way the first installment falls on dtpVen. The days
    ''' typed for the advance "00" count from its own date.
    ''' </summary>
    <Fact>
    Public Sub Vencimientos_PorDiaDelMesOPorDiasDeCredito()
        Preparar()
        Dim strVec As String = modVecCxp
        Try
            For Each strOpc In {"1", "0"}
                ' Position 3 is set to "1" in the first run and "0" in the second, and the rest of
                ' the vector is kept.
                modVecCxp = Left(strVec, 2) & strOpc & Mid(strVec, 4)
                Using msj As New Mensajes With {.Respuesta = DialogResult.Yes}, frm As New frmCxp_MovimientosMult
                    frm.Show()
                    Assert.Equal(strOpc = "1", frm.rad1.Checked)
                    Assert.Equal(strOpc <> "1", frm.rad2.Checked)
                    ' Each run uses its own document, W6100002 or W6100003, so both saves succeed
                    ' and their rows stay apart.
                    Captura(frm, "W610000" & If(strOpc = "1", "2", "3"), 3, "100")
                    Assert.Equal("30", frm.cmbDias.Text)
                    ' 31 January forces clamping. By day of the month the dates are 01-31, 02-28
                    ' and 03-31. By 30 credit days they are 01-31, 03-02 (31 Jan + 30) and 04-01.
                    frm.dtpFec.Value = New Date(2026, 1, 31)
                    frm.dtpVen.Value = New Date(2026, 1, 31)
                    If strOpc = "1" Then
                        ' The advance "00" is dated 15 January with 20 days, so it falls due on
                        ' 2026-02-04; only the first run adds it, and W6100003 has no 00 row.
                        frm.dtpFecA.Value = New Date(2026, 1, 15)
                        frm.txtDias.Text = "20"
                        Invoca(frm, "txtDias_KeyDown1", frm.txtDias, New KeyEventArgs(Keys.Enter))
                        frm.txtImpA.Text = "50"
                    End If
                    frm.GuardarToolStripButton.PerformClick()
                End Using
            Next
        Finally
            ' Rereading the parameters restores modVecCxp after both runs.
            modInicio.Leer_Parametros()
        End Try
        ' The key is 60101 plus W610000x, 13 characters in all, so Substring(13) gives the
        ' installment number.
        Dim Vence = Function(strDoc As String) Documentos(strDoc).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Substring(13) & " " & CDate(r(2)).ToString("yyyy-MM-dd") & " " & CDec(r(1)).ToString("0"))
        Assert.Equal({"00 2026-02-04 50", "01 2026-01-31 100", "02 2026-02-28 100", "03 2026-03-31 100"}, Vence("W6100002"))
        Assert.Equal({"01 2026-01-31 100", "02 2026-03-02 100", "03 2026-04-01 100"}, Vence("W6100003"))
    End Sub

    ''' <summary>
    ''' Imprimir saves, then shows report 15 of the document's rows and audits R. Pressed again
    ''' with nothing to save, it refuses and prints nothing.
    ''' </summary>
    <Fact>
    Public Sub Imprimir_GuardaYMuestraElReporte15DelDocumento()
        Preparar()
        ' R rows are counted first, so the last assertion checks how many this test added.
        Dim intAntes As Integer = CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpSeguridad WHERE CxpSeguridad_Tip = @p0", "R"))
        Using msj As New Mensajes With {.Respuesta = DialogResult.Yes}, frm As New frmCxp_MovimientosMult
            frm.Show()
            Captura(frm, "W6100004", 2, "300")
            Dim lstCve As New List(Of String)
            ' The callback copies the aCve values from modDataView while the report window is
            ' still open.
            Assert.Equal("frmCxp_ImpReportes", EnDialogo(Sub() frm.ImprimirToolStripButton.PerformClick(),
                Sub(d) lstCve.AddRange(modDataView.Cast(Of DataRowView).Select(Function(r) CStr(r("aCve"))))))
            Assert.Equal(15, modRep)
            Assert.Equal("ABONOS MULTIPLES", modFiltros)
            ' The keys are sorted before comparing because the view's order is not part of what is
            ' checked.
            Assert.Equal({"60101W610000401", "60101W610000402"}, lstCve.OrderBy(Function(s) s))
            ' After the save, the document field is empty, so the second click opens no dialog and
            ' only flags txtDoc.
            Assert.Null(EnDialogo(Sub() frm.ImprimirToolStripButton.PerformClick(), Sub(d) d.Close()))
            Assert.Equal("Este campo requiere información", frm.ErrorProv.GetError(frm.txtDoc))
        End Using
        ' Only the first click, which printed, adds an R row.
        Assert.Equal(intAntes + 1, CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpSeguridad WHERE CxpSeguridad_Tip = @p0", "R")))
    End Sub

    ''' <summary>A payment type, a document number already used or too long, a save without amount and an amount that is not a number are refused.</summary>
    <Fact>
    Public Sub Rechaza_TipoDeCargo_DocumentoExistente_SinImporteEImporteNoNumerico()
        Preparar()
        ' A bare W6100005/01 row is enough for the form's duplicate check, and Preparar has just
        ' removed every other W61 row.
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpDoc (CxpDoc_Cve, CxpDoc_Doc, CxpDoc_Num, CxpDoc_Prv, CxpDoc_Imp) VALUES (@p0, @p1, @p2, @p3, @p4)",
                 "60101W610000501", "W6100005", "01", "60101", 10D)
        Using msj As New Mensajes With {.Respuesta = DialogResult.Yes}, frm As New frmCxp_MovimientosMult
            frm.Show()
            frm.txtPrv.Text = "60101"
            frm.txtTip.Text = "612"
            Assert.Equal("Sólo se permiten abonos.", frm.ErrorProv.GetError(frm.txtTip))
            frm.txtTip.Text = "611"
            frm.txtDocA.Text = "W6100005"
            Assert.Equal("El documento ya existe", frm.ErrorProv.GetError(frm.txtDocA))
            ' The number is nine characters, one more than the others; after Enter the text must
            ' stay exactly as typed.
            frm.txtDocA.Text = "W61000061"
            Invoca(frm, "txtDocA_KeyDown", frm.txtDocA, New KeyEventArgs(Keys.Enter))
            Assert.Equal("W61000061", frm.txtDocA.Text)
            frm.txtDocA.Text = "W6100006"
            ' Three installments are chosen with no amount, so the save stops at txtImp.
            frm.cmbNum.SelectedIndex = 2
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("Este campo debe ser diferente de cero", frm.ErrorProv.GetError(frm.txtImp))
            frm.txtImp.Text = "1.2.3"
            Invoca(frm, "txtImp_KeyDown", frm.txtImp, New KeyEventArgs(Keys.Enter))
            Assert.Equal("Importe no valido", frm.ErrorProv.GetError(frm.txtImp))
            ' The invalid amount is left as typed so it can be corrected.
            Assert.Equal("1.2.3", frm.txtImp.Text)
            ' Every refusal here is shown through ErrorProv, and none opens a message box.
            Assert.Empty(msj.Textos)
        End Using
        ' None of the refused attempts wrote a row for W6100006.
        Assert.Equal(0, Documentos("W6100006").Rows.Count)
    End Sub
End Class
End Namespace
