Namespace TelveNix.Pruebas
''' <summary>frmCxp_ConsultarCdx: movements by range, supplier and document; totals; reports.</summary>
<Collection("BD")>
Public Class ConsultarCdxTests
    Inherits Consultas

    Public Sub New(a As AmbienteBD)
    End Sub

    Private Shared Function Totales(frm As frmCxp_ConsultarCdx) As String()
        Return Textos(frm.lblDocs, frm.lblCar, frm.lblAbo, frm.lblSal)
    End Function

    ' Opened with Filtrar shown (option 30 is read on opening only).
    Private Shared Function ConFiltrar() As frmCxp_ConsultarCdx
        Dim frm As frmCxp_ConsultarCdx = Nothing
        ' The form is created inside the callback, so it opens while option 30 holds "1".
        ConOpcion(30, "1", Sub() frm = Abrir(Of frmCxp_ConsultarCdx)())
        Return frm
    End Function

    Private Shared Function Filtrado(Optional bolDos As Boolean = False) As frmCxp_ConsultarCdx
        Dim frm As frmCxp_ConsultarCdx = ConFiltrar()
        ' chk2 is set before Filtrar is clicked. With True, only documents that have two or more
        ' payments are listed.
        frm.chk2.Checked = bolDos
        frm.FiltrarToolStripButton1.PerformClick()
        Return frm
    End Function

    ' Clicks the row of document strDoc with nature strNat.
    Private Shared Sub Clic(frm As frmCxp_ConsultarCdx, strDoc As String, strNat As String)
        Dim dav As DataView = Campo(frm)
        ' Takes the first view position where both document and nature match; First throws when
        ' none does, which fails the test. Setting CurrentRowIndex raises no Click, so the click
        ' handler is invoked by name afterwards.
        frm.grdDoc.CurrentRowIndex = Enumerable.Range(0, dav.Count).First(Function(i) dav(i)!aDoc = strDoc And dav(i)!aNat = strNat)
        Invoca(frm, "grdDoc_Click", frm.grdDoc, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub Abrir_ListaLosMovimientosDelRangoConSusTotales()
        Using frm = Abrir(Of frmCxp_ConsultarCdx)()
            Dim dav As DataView = Campo(frm)
            Assert.Equal(9, Mios(dav).Count)
            ' The count and charge total are compared with the whole view, not only the rows Mios
            ' returns, so every movement in the range counts.
            Assert.Equal({dav.Count.ToString, Format(dav.Cast(Of DataRowView).Sum(Function(r) CDec(r!aDeb)), "#,##0.00")}, Textos(frm.lblDocs, frm.lblCar))
        End Using
    End Sub

    <Fact>
    Public Sub Proveedor_SusMovimientosYTotales()
        Using frm = Abrir(Of frmCxp_ConsultarCdx)()
            frm.txtPrv.Text = "10001"
            ' Supplier 10001 has three movements, 400 charged and 1500 credited. Its balance is
            ' 1500 − 400 = 1100, credits minus charges.
            Assert.Equal({"3", "400.00", "1,500.00", "1,100.00"}, Totales(frm))
        End Using
    End Sub

    <Fact>
    Public Sub ConsultarProveedores_MuestraElElegido()
        Using frm = Abrir(Of frmCxp_ConsultarCdx)()
            ' EnDialogo returns the dialog's name. Choosing QPRV BETA there fills the supplier box
            ' with 10002, which then lists four movements.
            Assert.Equal("frmCxp_ConsultaProveedores", EnDialogo(Sub() frm.mniConPrv.PerformClick(), Sub(d) Elige(d, "QPRV BETA")))
            Assert.Equal({"10002", "4"}, {frm.txtPrv.Text, frm.lblDocs.Text})
        End Using
    End Sub

    <Fact>
    Public Sub Filtrar_CargaElRangoYHabilitaFiltrosEImpresion()
        Using frm = ConFiltrar()
            ' With option 30 set, nothing is loaded until Filtrar is clicked, so printing starts
            ' disabled.
            Assert.False(frm.ImprimirToolStripButton.Enabled)
            frm.dtpFechaIni.Value = F(-75)
            frm.dtpFechaFin.Value = F(-50)
            frm.FiltrarToolStripButton1.PerformClick()
            Assert.Equal({"Q1000001", "Q2000001", "Q2000002", "Q3000001"}, Col(Campo(frm)))
            ' After filtering, the document box and printing are enabled and Filtrar is disabled.
            Assert.True(frm.ImprimirToolStripButton.Enabled And frm.txtDoc.Enabled And Not frm.FiltrarToolStripButton1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Filtrar_ConDosPagos_SoloDocumentosConDosOMasPagos()
        Using frm = Filtrado(True)
            ' Only Q2000001 qualifies. Its three rows are its 2000 charge and the two payments
            ' that clear it, as Documento_SusMovimientosYTotales shows.
            Assert.Equal({"Q2000001", "Q2000001", "Q2000001"}, Col(Campo(frm)))
        End Using
    End Sub

    <Fact>
    Public Sub NombreFechasCargosYSaldo_Filtran_RangoSinMovimientosNoMuestraNada()
        Using frm = Filtrado()
            frm.txtNombre.Text = "QPRV"
            ' 4700 credited less 2400 charged gives the 2300 balance.
            Assert.Equal({"9", "2,400.00", "4,700.00", "2,300.00"}, Totales(frm))
            frm.cmbRepImp.SelectedIndex = 1
            ' cmbRepImp index 1 keeps only the three charge rows. Credits drop to zero and the
            ' balance becomes −2400.
            Assert.Equal({"3", "2,400.00", "0.00", "-2,400.00"}, Totales(frm))
            frm.cmbRepImp.SelectedIndex = 0
            frm.dtpFechaIni.Value = F(-50)
            frm.dtpFechaFin.Value = F(-25)
            Assert.Equal({"0", "0.00", "0.00", "0.00"}, Totales(frm))
            frm.dtpFechaIni.Value = F(-75)
            Assert.Equal({"4", "0.00", "4,100.00", "4,100.00"}, Totales(frm))
            frm.cmbSigno.SelectedIndex = 1
            frm.txtImp.Text = "900"
            Invoca(frm, "txtImp_KeyDown", frm.txtImp, New KeyEventArgs(Keys.Enter))
            ' Sign index 1 keeps amounts above 900. Two of the four credits remain, 3000 of the
            ' 4100.
            Assert.Equal({"2", "0.00", "3,000.00", "3,000.00"}, Totales(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Documento_SusMovimientosYTotales()
        Using frm = Filtrado()
            frm.txtDoc.Text = "Q2000001"
            ' One charge of 2000 and payments totalling 2000 leave a zero balance.
            Assert.Equal({"3", "2,000.00", "2,000.00", "0.00"}, Totales(frm))
        End Using
    End Sub

    <Fact>
    Public Sub ConsultarDocumentos_MuestraElElegido()
        Using frm = Filtrado()
            ' A row is clicked before the menu is used. In the dialog, Q1000002 is selected and
            ' double-clicked, which returns it to txtDoc with its single movement.
            Clic(frm, "Q3000001", "0")
            Assert.Equal("frmCxp_ConsultarDocs", EnDialogo(Sub() frm.mnuConDoc.PerformClick(),
                Sub(docs)
                    Fila(docs, CType(docs, frmCxp_ConsultarDocs).grdDoc, "davDoc", "aDoc", "Q1000002")
                    Invoca(docs, "grdDoc_DoubleClick", docs, EventArgs.Empty)
                End Sub))
            Assert.Equal({"Q1000002", "1"}, {frm.txtDoc.Text, frm.lblDocs.Text})
        End Using
    End Sub

    <Fact>
    Public Sub TipoDeReporte_OrdenPorColumnaSoloEnTotales()
        Using frm = Filtrado()
            frm.cmbRep.SelectedIndex = 2
            ' Report kind 2 shows the ordering group and turns off grid sorting; kind 3 does the
            ' reverse. Only one way of ordering is available at a time.
            Assert.True(frm.gbOrd.Visible And Not frm.grdDoc.AllowSorting)
            frm.cmbRep.SelectedIndex = 3
            Assert.True(frm.grdDoc.AllowSorting And Not frm.gbOrd.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Imprimir_CadaAgrupacionSuReporteConLosMovimientos()
        Using frm = Filtrado()
            frm.txtNombre.Text = "QPRV"
            Dim lstRep As New List(Of Integer)
            For i As Integer = 0 To 15
                ' i from 0 to 15 covers every combination. i \ 4 picks the report kind 0–3, the 2
                ' bit sets chkRep and the 1 bit sets chkDes. For example, i = 9 gives kind 2 with
                ' chkRep off and chkDes on.
                frm.cmbRep.SelectedIndex = i \ 4
                frm.chkRep.Checked = (i And 2) <> 0
                frm.chkDes.Checked = (i And 1) <> 0
                ' Every combination prints the same nine records and the same charge and credit
                ' totals.
                Assert.Contains(Imprimir(Sub() frm.ImprimirToolStripButton.PerformClick()), Function(l) l.StartsWith("Total general  (9 registros)") And l.Contains("2,400.00 4,700.00"))
                lstRep.Add(modRep)
            Next
            ' Report numbers in loop order, so i = 9 gives 31. For kind 1 the check boxes change
            ' nothing (15, 15, 18, 18). For kind 0, chkDes matters only while chkRep is off.
            Assert.Equal({14, 29, 17, 17, 15, 15, 18, 18, 16, 31, 19, 32, 6, 28, 20, 30}, lstRep)
        End Using
    End Sub

    <Fact>
    Public Sub ReporteImpuestos_LosImpuestosDeLosPagosFiltrados()
        Using frm = Filtrado()
            frm.txtNombre.Text = "QPRV"
            frm.chkRepImp.Checked = True
            ' One payment is listed, split into 344.83 and 55.17, which add up to 400.00.
            Assert.Contains(Imprimir(Sub() frm.ImprimirToolStripButton.PerformClick()), Function(l) l.StartsWith("Total general  (1 registro)") And l.Contains("344.83 55.17"))
            Assert.Equal(56, modRep)
        End Using
    End Sub

    <Fact>
    Public Sub Recibo_ElAbonoDelRenglonConImporteConLetra()
        Using frm = Filtrado()
            ' Uses the nature "0" row of Q1000001. The receipt prints as report 25 for 1,000.00,
            ' with the amount also written out in words on a line that starts with a parenthesis.
            Clic(frm, "Q1000001", "0")
            frm.chkRec.Checked = True
            Dim lst As List(Of String) = Imprimir(Sub() frm.ImprimirToolStripButton.PerformClick())
            Assert.Equal(25, modRep)
            Assert.Contains("Proveedor:  10001  QPRV ALFA", lst)
            Assert.Contains("Importe:  $ 1,000.00", lst)
            Assert.Contains(lst, Function(l) l.StartsWith("(") And l.ToUpper.Contains("MIL"))
        End Using
    End Sub

    <Fact>
    Public Sub DobleClic_EntregaElMovimientoYCierra()
        Using frm = Filtrado()
            Clic(frm, "Q1000001", "1")
            Invoca(frm, "grdDoc_DoubleClick", frm.grdDoc, EventArgs.Empty)
            Assert.True(frm.IsDisposed)
            ' The nature "1" row hands over a modClaveAbo of zero along with the document keys.
            Assert.Equal({"Q1000001", "01", "10001", "QPRV ALFA", "0"}, {modClaveDoc, modClaveNum, modClavePrv, modClaveNom, modClaveAbo.ToString("0")})
        End Using
    End Sub

    <Fact>
    Public Sub Errores_ProveedorYDocumentoInexistentes_ReciboDeUnCargo()
        Using frm = Filtrado(), msj As New Mensajes
            frm.txtPrv.Text = "10999"
            frm.txtDoc.Text = "Q9999999"
            Assert.Equal({"El proveedor no existe", "El documento no existe"}, {frm.ErrorProv.GetError(frm.txtPrv), frm.ErrorProv.GetError(frm.txtDoc)})
            Clic(frm, "Q1000001", "1")
            frm.chkRec.Checked = True
            ' A receipt for a nature "1" row is refused. No dialog form opens, so EnDialogo
            ' returns Nothing, and msj holds the explanation.
            Assert.Null(EnDialogo(Sub() frm.ImprimirToolStripButton.PerformClick(), Sub(d) d.Close()))
            Assert.StartsWith("Sólo se imprimen recibos para abonos.", msj.ToString)
        End Using
    End Sub
End Class
End Namespace
