Imports System.Reflection
Namespace TelveNix.Pruebas
''' <summary>
''' Movements written as frmCxp_Movimientos writes them (suppliers 20001-20999, documents "M…"),
''' and the screen actions the movement-screen tests share.
''' </summary>
Friend Module MovimientosPrueba
    Friend Const CtaCompras As String = "5101-20000", CtaIva As String = "1190-20000", CtaBanco As String = "1102-20000"

    ''' <summary>The supplier (OpePrv), its ledger account and the shared accounts in CntCat; types M01 purchase, M02 payment.</summary>
    Friend Sub Proveedor(ByVal prv As String)
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Cta, OpePrv_CtaNom) VALUES (@p0, @p1, @p2, @p3)", prv, "PROVEEDOR " & prv, "2101-" & prv, "PROVEEDORES " & prv)
        For Each cta As String In {"2101-" & prv, CtaCompras, CtaIva, CtaBanco}
            Ejecutar(modstrcnnBDCnt, "INSERT INTO CntCat (CntCat_Clave, CntCat_Nombre) SELECT @p0, @p1 WHERE NOT EXISTS (SELECT * FROM CntCat WHERE CntCat_Clave = @p0)", cta, "CUENTA " & cta)
        Next
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpTip (CxpTip_Tip, CxpTip_Des, CxpTip_Nat) SELECT 'M01', 'COMPRA M', '1' WHERE NOT EXISTS (SELECT * FROM CxpTip WHERE CxpTip_Tip = 'M01')")
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpTip (CxpTip_Tip, CxpTip_Des, CxpTip_Nat) SELECT 'M02', 'PAGO M', '0' WHERE NOT EXISTS (SELECT * FROM CxpTip WHERE CxpTip_Tip = 'M02')")
    End Sub

    ''' <summary>A purchase: voucher PC (purchases + IVA against the supplier), CxpDoc and its CxpCdx line (Nat '0', Hab).</summary>
    Friend Sub Documento(ByVal prv As String, ByVal doc As String, ByVal num As String, ByVal imp As Decimal, ByVal fec As Date, ByVal pol As String, Optional ByVal erp As String = "CXP")
        Dim net As Decimal = Math.Round(imp / 1.16D, 2)
        If pol IsNot Nothing Then Poliza(pol, fec, "POLIZA DE COMPRA", {CtaCompras, net, 0D}, {CtaIva, imp - net, 0D}, {"2101-" & prv, 0D, imp})
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpDoc VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 0, @p6, @p7, 1, 'M01', @p8, @p9)",
                 prv & doc & num, doc, num, prv, "PROVEEDOR " & prv, imp, fec, fec.AddDays(30), pol, erp)
        Movimiento(prv, doc, num, "0", 0D, imp, fec, pol)
    End Sub

    ''' <summary>A payment of one document: voucher PE (supplier against bank; Nothing: none) and its CxpCdx line (Nat '1', Deb).</summary>
    Friend Sub Pago(ByVal prv As String, ByVal doc As String, ByVal num As String, ByVal imp As Decimal, ByVal fec As Date, ByVal pol As String, Optional ByVal bolPoliza As Boolean = True)
        If bolPoliza Then Poliza(pol, fec, "POLIZA DE EGRESO", {"2101-" & prv, imp, 0D}, {CtaBanco, 0D, imp})
        Movimiento(prv, doc, num, "1", imp, 0D, fec, pol)
    End Sub

    Private Sub Movimiento(ByVal prv As String, ByVal doc As String, ByVal num As String, ByVal nat As String, ByVal deb As Decimal, ByVal hab As Decimal, ByVal fec As Date, ByVal pol As String)
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpCdx VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, 1, @p11, @p12, @p13)",
                 prv & doc & num, doc, num, prv, "PROVEEDOR " & prv, nat, deb, hab, fec, If(nat = "0", fec.AddDays(30), fec),
                 If(nat = "0", "COMPRA ", "PAGO ") & doc, If(nat = "0", "M01", "M02"), pol, If(nat = "0", Nothing, "01"))
    End Sub

    Private Sub Poliza(ByVal pol As String, ByVal fec As Date, ByVal des As String, ByVal ParamArray lineas()() As Object)
        Ejecutar(modstrcnnBDCnt, "INSERT INTO CntPol VALUES (@p0, @p1, @p2, @p3, @p4, 'CXP', NULL, NULL, NULL, NULL, NULL, NULL, NULL, @p5, 1, '01', 'N')",
                 pol, pol.Substring(0, 2), pol.Substring(2, 2), pol.Substring(4), fec, des)
        For Each l As Object() In lineas
            Ejecutar(modstrcnnBDCnt, "INSERT INTO CntCdx (CntCdx_Clave, CntCdx_Cta, CntCdx_Nom, CntCdx_Des, CntCdx_Ref, CntCdx_Deb, CntCdx_Hab) VALUES (@p0, @p1, @p2, @p3, '', @p4, @p5)",
                     pol, l(0), "CUENTA " & l(0), des, l(1), l(2))
        Next
    End Sub

    ''' <summary>The voucher's lines as "account debit credit", in order.</summary>
    Friend Function Lineas(ByVal pol As String) As String
        Return String.Join("; ", Tabla(modstrcnnBDCnt, "SELECT CntCdx_Cta, CntCdx_Deb, CntCdx_Hab FROM CntCdx WHERE CntCdx_Clave = @p0 ORDER BY CntCdx_Con", pol).Rows.Cast(Of DataRow).
                           Select(Function(r) CStr(r(0)).Trim & " " & CDec(r(1)).ToString("0.00") & " " & CDec(r(2)).ToString("0.00")))
    End Function

    ''' <summary>Clicks the grid row of the document (nature, installment), as the user does; returns the messages shown.</summary>
    Friend Function Elegir(ByVal frm As Form, ByVal grd As DataGrid, ByVal doc As String, ByVal nat As String, Optional ByVal num As String = "01",
                           Optional ByVal respuesta As DialogResult = DialogResult.OK) As String
        Dim dav As DataView = CType(grd.DataSource, DataView)
        grd.CurrentRowIndex = Enumerable.Range(0, dav.Count).First(Function(k) CStr(dav(k)("aDoc")).Trim = doc AndAlso CStr(dav(k)("aNat")) = nat AndAlso CStr(dav(k)("aNum")) = num)
        Using msj As New Mensajes With {.Respuesta = respuesta}
            Invoca(frm, "grdDoc_Click", grd, EventArgs.Empty)
            Return msj.ToString
        End Using
    End Function

    ''' <summary>
    ''' Two documents of supplier prv (doc1 116.00, doc2 232.00); a name no supplier has (no rows)
    ''' is typed and cleared: the totals and the clicked row are those of the visible rows.
    ''' </summary>
    Friend Sub Filtro_sin_filas(ByVal frm As Form, ByVal prv As String, ByVal doc1 As String, ByVal doc2 As String)
        Proveedor(prv)
        Documento(prv, doc1, "01", 116D, #1/15/2026#, Nothing)
        Documento(prv, doc2, "01", 232D, #1/16/2026#, Nothing)
        Dim Buscar = Function(strNombre As String) frm.Controls.Find(strNombre, True)(0)
        frm.Show()
        Buscar("txtPrv").Text = prv
        Buscar("txtNombre").Text = "NINGUNO ASI"
        Buscar("txtNombre").Text = ""
        Assert.Equal({"2", "0.00", "348.00"}, {Buscar("lblDocs").Text, Buscar("lblCar").Text, Buscar("lblAbo").Text})
        Assert.Equal("", Elegir(frm, DirectCast(Buscar("grdDoc"), DataGrid), doc2, "0"))
        Assert.Equal({doc2, "232.00"}, {Buscar("lblDocX").Text, Buscar("txtAboX").Text})
    End Sub

    ''' <summary>Clicks a print button and returns the report the report window opened with (closed at once).</summary>
    Friend Function Imprimir(ByVal btn As ToolStripButton) As claseReporteCxp
        Dim rep As claseReporteCxp = Nothing
        Using tmr As New Timer With {.Interval = 100, .Enabled = True}
            AddHandler tmr.Tick, Sub()
                                     For Each f As frmCxp_ImpReportes In Application.OpenForms.OfType(Of frmCxp_ImpReportes).ToList()
                                         rep = CType(f.GetType().GetField("rep", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), claseReporteCxp)
                                         f.Close()
                                     Next
                                 End Sub
            btn.PerformClick()
        End Using
        Return rep
    End Function

    ''' <summary>
    ''' Prints each grouping (cmbRep) with and without Sub (chkRep) and Des (chkDes): each gives its
    ''' report number, with the supplier's filter in the heading and its document in the rows, and
    ''' is logged.
    ''' </summary>
    Friend Sub Imprimir_listas(ByVal cmbRep As ComboBox, ByVal chkRep As CheckBox, ByVal chkDes As CheckBox, ByVal btn As ToolStripButton, ByVal prv As String, ByVal doc As String)
        Dim esperados() As Integer = {14, 29, 17, 17, 15, 15, 18, 18, 16, 31, 19, 32, 6, 28, 20, 30}
        Dim intLog As Integer = Registros("R")
        For i As Integer = 0 To 15
            cmbRep.SelectedIndex = i \ 4 : chkRep.Checked = i Mod 4 >= 2 : chkDes.Checked = i Mod 2 = 1
            Dim rep As claseReporteCxp = Imprimir(btn)
            Assert.Equal(esperados(i), rep.Numero)
            Assert.Contains(rep.Subtitulos, Function(t) t.Contains(prv & " PROVEEDOR " & prv))
            Assert.Contains(rep.Lineas, Function(l) l.Tipo = TipoLineaReporte.Detalle AndAlso l.Celdas.Contains(doc))
        Next
        Assert.Equal(intLog + 16, Registros("R"))
    End Sub

    ''' <summary>The receipt (chkRec) of the current row, its lines joined.</summary>
    Friend Function Recibo(ByVal chkRec As CheckBox, ByVal btn As ToolStripButton) As String
        chkRec.Checked = True
        Dim rep As claseReporteCxp = Imprimir(btn)
        chkRec.Checked = False
        Assert.Equal(25, rep.Numero)
        Return String.Join(" | ", rep.Lineas.Select(Function(l) l.Texto))
    End Function

    ''' <summary>Rows of the security log of one type whose text contains texto.</summary>
    Friend Function Registros(ByVal tipo As String, Optional ByVal texto As String = "") As Integer
        Return CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpSeguridad WHERE CxpSeguridad_Tip = @p0 AND CxpSeguridad_Act LIKE @p1", tipo, "%" & texto & "%"))
    End Function

    ''' <summary>Marks month mes audited in CntPrm '0001'; returns the vector it replaced.</summary>
    Friend Function Auditar(ByVal mes As Integer) As String
        Dim strVec As String = CStr(Escalar(modstrcnnBDCnt, "SELECT CntPrm_VecAud FROM CntPrm WHERE CntPrm_Cve = '0001'"))
        Ejecutar(modstrcnnBDCnt, "UPDATE CntPrm SET CntPrm_VecAud = @p0 WHERE CntPrm_Cve = '0001'", StrDup(mes - 1, "0") & "1" & StrDup(12 - mes, "0"))
        Return strVec
    End Function

    Friend Sub Restaurar_auditoria(ByVal strVec As String, ByVal strVecAud As String)
        Ejecutar(modstrcnnBDCnt, "UPDATE CntPrm SET CntPrm_VecAud = @p0 WHERE CntPrm_Cve = '0001'", strVec)
        modVecAud = strVecAud
    End Sub
End Module

<Collection("BD")>
Public Class ManModCdxTests
    Public Sub New(ByVal amb As AmbienteBD)
    End Sub

    ''' <summary>
    ''' A document's amount, date and text are changed and its voucher is rebuilt from them; a
    ''' document registered without a voucher is changed without writing voucher lines.
    ''' </summary>
    <Fact>
    Public Sub Guardar_CambiaImporteYReconstruyePoliza()
        Proveedor("20001")
        Documento("20001", "M1001", "01", 1160D, #3/10/2026#, "PC03200011")
        Documento("20001", "M1002", "01", 580D, #3/9/2026#, Nothing)
        Dim strCtaIva As String = modCtaIva, strNomIva As String = modNomCtaIva
        modCtaIva = CtaIva : modNomCtaIva = "IVA ACREDITABLE"
        Try
            Using msj As New Mensajes, frm As New frmCxp_ManModCdx
                frm.Show()
                frm.txtPrv.Text = "20001"
                frm.dtpFechaFin.Value = #3/10/2026#
                Elegir(frm, frm.grdDoc, "M1002", "0")
                frm.txtAboX.Text = "696.00"
                frm.GuardarToolStripButton2.PerformClick()
                Assert.Equal("", Elegir(frm, frm.grdDoc, "M1001", "0"))
                frm.txtAboX.Text = "2,320.00"
                frm.dtpFecX.Value = #3/12/2026#
                frm.txtDesX.Text = "COMPRA CAMBIADA"
                frm.GuardarToolStripButton2.PerformClick()
                Assert.Equal("", msj.ToString)
                ' Moved to the 12th, M1001 leaves the list, which ends on the 10th.
                Assert.Equal({"1", "696.00"}, {frm.lblDocs.Text, frm.lblSal.Text})
                Assert.False(frm.GuardarToolStripButton2.Enabled)
            End Using
            Dim r As DataRow = Tabla(modstrcnnBDCxp, "SELECT CxpCdx_Hab, CxpCdx_Des, CxpCdx_Fec, CxpDoc_Imp, CxpDoc_Fec FROM CxpCdx, CxpDoc WHERE CxpCdx_Cve = CxpDoc_Cve AND CxpCdx_Cve = '20001M100101'").Rows(0)
            Assert.Equal({2320D, "COMPRA CAMBIADA", #3/12/2026#, 2320D, #3/12/2026#}, {r(0), CStr(r(1)).Trim, r(2), r(3), r(4)})
            Assert.Equal(CtaCompras & " 2000.00 0.00; " & CtaIva & " 320.00 0.00; 2101-20001 0.00 2320.00", Lineas("PC03200011"))
            Assert.Equal(696D, CDec(Escalar(modstrcnnBDCxp, "SELECT CxpDoc_Imp FROM CxpDoc WHERE CxpDoc_Cve = '20001M100201'")))
            Assert.Equal(1, CInt(Escalar(modstrcnnBDCnt, "SELECT COUNT(*) FROM CntCdx WHERE CntCdx_Cta = '2101-20001'")))
            Assert.Equal(#3/12/2026#, Escalar(modstrcnnBDCnt, "SELECT CntPol_Fec FROM CntPol WHERE CntPol_Clave = 'PC03200011'"))
            Assert.Equal(1, Registros("M", "M1001/01"))
        Finally
            modCtaIva = strCtaIva : modNomCtaIva = strNomIva
        End Try
    End Sub

    ''' <summary>Each grouping prints its report of the filtered rows; the receipt prints the chosen row's amount in words.</summary>
    <Fact>
    Public Sub Imprimir_ListasYRecibo()
        Proveedor("20002")
        Documento("20002", "M2001", "01", 1160D, #1/20/2026#, "PC01200021")
        Documento("20002", "M2002", "01", 2320.5D, #1/22/2026#, "PC01200022")
        Using msj As New Mensajes, frm As New frmCxp_ManModCdx
            frm.Show()
            frm.txtPrv.Text = "20002"
            Imprimir_listas(frm.cmbRep, frm.chkRep, frm.chkDes, frm.ImprimirToolStripButton3, "20002", "M2001")
            Elegir(frm, frm.grdDoc, "M2002", "0")
            Dim strRecibo As String = Recibo(frm.chkRec, frm.ImprimirToolStripButton3)
            Assert.Contains("Importe:  $ 2,320.50", strRecibo)
            Assert.Contains("(DOS MIL TRESCIENTOS VEINTE PESOS 50/100 M.N.)", strRecibo)
            Assert.Equal("", msj.ToString)
        End Using
    End Sub

    ''' <summary>
    ''' The movements the form may not change are refused with its message and leave Save disabled;
    ''' another supplier's document with the same number neither refuses nor blocks; an unknown
    ''' supplier is marked; a filter with no rows shows zero totals, and a click on it does nothing.
    ''' </summary>
    <Fact>
    Public Sub Elegir_RechazaComprasPagadosAuditadoYOtroAno()
        Proveedor("20003") : Proveedor("20004")
        Documento("20004", "M3001", "01", 116D, #1/12/2026#, "PC01200041", "COM")
        Pago("20004", "M3001", "01", 116D, #1/13/2026#, "PE01200041")
        Documento("20003", "M3001", "01", 116D, #1/12/2026#, "PC01200031")
        Documento("20003", "M3002", "01", 116D, #1/12/2026#, "PC01200032", "COM")
        Documento("20003", "M3003", "01", 116D, #1/12/2026#, "PC01200033")
        Pago("20003", "M3003", "01", 50D, #1/14/2026#, "PE01200031")
        Documento("20003", "M3004", "01", 116D, #2/12/2026#, "PC02200031")
        Documento("20003", "M3005", "01", 116D, #12/20/2025#, Nothing)
        Dim strVec As String = Auditar(2), strVecAud As String = modVecAud
        Try
            Using frm As New frmCxp_ManModCdx
                frm.Show()
                frm.txtPrv.Text = "20999"
                Assert.Equal("El proveedor no existe", frm.ErrorProv.GetError(frm.txtPrv))
                frm.txtPrv.Text = "20003"
                Dim Rechazo = Function(doc As String) As String
                                  Assert.Equal("", Elegir(frm, frm.grdDoc, "M3001", "0"))
                                  Assert.True(frm.GuardarToolStripButton2.Enabled)
                                  Dim strMsj As String = Elegir(frm, frm.grdDoc, doc, "0")
                                  Assert.False(frm.GuardarToolStripButton2.Enabled)
                                  Return strMsj
                              End Function
                Assert.StartsWith("Esta documento fué creado desde Compras.", Rechazo("M3002"))
                Assert.StartsWith("No se permite modificar el documento M3003" & vbCr & "porque ya tiene pagos aplicados.", Rechazo("M3003"))
                Assert.StartsWith("El mes 02 está auditado.", Rechazo("M3004"))
                Assert.StartsWith("No se permite modificar movimientos de años diferentes.", Rechazo("M3005"))
                frm.txtNombre.Text = "NINGUNO ASI"
                Assert.Equal({"0", "0.00"}, {frm.lblDocs.Text, frm.lblSal.Text})
                Invoca(frm, "grdDoc_Click", frm.grdDoc, EventArgs.Empty)
            End Using
        Finally
            Restaurar_auditoria(strVec, strVecAud)
            ' The other year's movement goes, so that it widens no other screen's date range.
            Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpCdx WHERE CxpCdx_Cve = '20003M300501'")
            Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpDoc WHERE CxpDoc_Cve = '20003M300501'")
        End Try
    End Sub

    ''' <summary>After a name no supplier has (no rows) is cleared, the totals and the clicked row are those of the visible rows.</summary>
    <Fact>
    Public Sub FiltroSinFilas_AlQuitarlo_TotalesYRenglonDeLosVisibles()
        Using msj As New Mensajes, frm As New frmCxp_ManModCdx
            Filtro_sin_filas(frm, "20901", "G1001", "G1002")
        End Using
    End Sub
End Class
End Namespace
