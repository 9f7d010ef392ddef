Namespace TelveNix.Pruebas
''' <summary>frmCxp_ConsultarDocs: documents with balance and overdue days; lookup; reports.</summary>
<Collection("BD")>
Public Class ConsultarDocsTests
    Inherits Consultas

    Public Sub New(a As AmbienteBD)
    End Sub

    ''' <summary>Opened as the main menu and frmCxp_Movimientos open it (no supplier given).</summary>
    Private Shared Function Abrir() As frmCxp_ConsultarDocs
        ' modClavePrv is cleared first, so the form receives no supplier and opens with every
        ' document.
        modClavePrv = ""
        Dim frm As New frmCxp_ConsultarDocs
        frm.Show()
        Return frm
    End Function

    ''' <summary>Columns of document strDoc in the view: "aAbo aSal ..." as whole numbers.</summary>
    Private Shared Function Doc(dav As DataView, strDoc As String, ParamArray cols() As String) As String
        ' Single fails the test if the document is missing or appears more than once in Mios's
        ' rows. Each column is written as a whole number, so 600.00 reads 600.
        Dim r As DataRowView = Mios(dav).Single(Function(x) x!aDoc = strDoc)
        Return String.Join(" ", cols.Select(Function(c) CDec(r(c)).ToString("0")))
    End Function

    Private Shared Function Totales(frm As frmCxp_ConsultarDocs) As String()
        Return Textos(frm.lblDocs, frm.lblCar, frm.lblAbo, frm.lblSal)
    End Function

    <Fact>
    Public Sub Abrir_CadaDocumentoConPagosSaldoYDiasVencidos()
        Using frm = Abrir()
            Dim dav As DataView = Campo(frm)
            Assert.Equal(6, Mios(dav).Count)
            ' Q1000001 has 400 paid, 600 left and 40 days overdue.
            Assert.Equal("400 600 40", Doc(dav, "Q1000001", "aAbo", "aSal", "aDia"))
            ' The payment label sums every row of the view, not only the test rows.
            Assert.Equal(Format(dav.Cast(Of DataRowView).Sum(Function(r) CDec(r!aAbo)), "#,##0.00"), frm.lblAbo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Proveedor_SusDocumentosYTotales()
        Using frm = Abrir()
            frm.txtPrv.Text = "10002"
            Assert.Equal({"Q2000001", "Q2000002"}, Col(Campo(frm)))
            ' Q2000001 is fully paid and Q2000002 owes 300, so 2300 charged less 2000 paid leaves
            ' 300. On this screen the balance is charges minus payments.
            Assert.Equal({"2", "2,300.00", "2,000.00", "300.00"}, Totales(frm))
            frm.txtPrv.Text = "10999"
            Assert.Equal("No existe el proveedor", frm.ErrorProv.GetError(frm.txtPrv))
        End Using
    End Sub

    ''' <summary>Either date reloads the range: a start moved back past the last load brings its documents and payments.</summary>
    <Fact>
    Public Sub FechaFinalEInicial_RecalculanConLosDocumentosYPagosDelRango()
        Using frm = Abrir()
            frm.txtPrv.Text = "10001"
            frm.dtpFechaFin.Value = F(-25)
            Assert.Equal({"Q1000001"}, Col(Campo(frm)))
            ' With the end date before its payment, Q1000001 shows no payment, its full 1000
            ' balance, aSta 1, and still 40 days overdue.
            Assert.Equal("0 1000 1 40", Doc(Campo(frm), "Q1000001", "aAbo", "aSal", "aSta", "aDia"))
            frm.dtpFechaFin.Value = F(0)
            frm.dtpFechaIni.Value = F(-15)
            frm.dtpFechaFin.Value = F(-1)
            ' The start is first narrowed, then moved back past the previous load. The last load
            ' must bring back Q1000002 and the 400 payment that the narrow range dropped.
            frm.dtpFechaIni.Value = F(-71)
            Assert.Equal({"Q1000001", "Q1000002"}, Col(Campo(frm)))
            Assert.Equal("400 600", Doc(Campo(frm), "Q1000001", "aAbo", "aSal"))
        End Using
    End Sub

    <Fact>
    Public Sub Filtros_NombreVencidosSaldoYFechas_RangoSinDocumentosNoMuestraNada()
        Using frm = Abrir()
            frm.txtNombre.Text = "QPRV"
            frm.chkVen.Checked = True
            ' Overdue only: Q1000002, which is not yet due, and Q2000001, which is fully paid,
            ' drop out.
            Assert.Equal({"Q1000001", "Q2000002", "Q3000001", "Q3000002"}, Col(Campo(frm)))
            frm.cmbSigno.SelectedIndex = 1
            frm.txtImp.Text = "500"
            Invoca(frm, "txtImp_KeyDown", frm.txtImp, New KeyEventArgs(Keys.Enter))
            ' Sign index 1 keeps balances above 500. Q1000001 (600) and Q3000001 (800) stay;
            ' Q2000002 (300) and Q3000002 (100) go.
            Assert.Equal({"Q1000001", "Q3000001"}, Col(Campo(frm)))
            frm.dtpFechaIni.Value = F(-50)
            Assert.Equal({"0", "0.00", "0.00", "0.00"}, Totales(frm))
            frm.dtpFechaIni.Value = F(-71)
            ' After the start moves earlier, only Q1000001 passes every filter: 1000 charged, 400
            ' paid, 600 balance.
            Assert.Equal({"1", "1,000.00", "400.00", "600.00"}, Totales(frm))
            ' An amount that is not a number filters nothing; a typed * is a letter, not a wildcard.
            frm.txtImp.Text = "-"
            Invoca(frm, "txtImp_LostFocus", frm.txtImp, EventArgs.Empty)
            frm.txtNombre.Text = "QPRV*"
            Assert.Empty(Mios(Campo(frm)))
        End Using
    End Sub

    <Fact>
    Public Sub Nuevo_QuitaFiltrosYRecalculaTodos()
        Using frm = Abrir()
            frm.txtNombre.Text = "QPRV ALFA"
            frm.chkVen.Checked = True
            frm.NuevoToolStripButton.PerformClick()
            Assert.True(frm.txtNombre.Text = "" And Not frm.chkVen.Checked)
            Assert.Equal(6, Mios(Campo(frm)).Count)
            ' After the reset, the payment on Q1000001 is counted again.
            Assert.Equal("400", Doc(Campo(frm), "Q1000001", "aAbo"))
        End Using
    End Sub

    ''' <summary>Document M1201 in two installments (500 due 10 days ago, 200 not due), 200 paid on the first.</summary>
    <Fact>
    Public Sub Parcialidades_CadaUnaSusPagosYSuAntiguedad()
        Proveedor("20011")
        Documento("20011", "M1201", "01", 500D, F(-40), Nothing)
        Documento("20011", "M1201", "02", 200D, F(-10), Nothing)
        Pago("20011", "M1201", "01", 200D, F(-5), Nothing, False)
        ' Orders rows by installment number and writes the chosen columns as whole numbers, one
        ' string per installment.
        Dim Cuotas = Function(dav As DataView, cols As String()) dav.Cast(Of DataRowView).OrderBy(Function(r) r!aNum).Select(Function(r) String.Join(" ", cols.Select(Function(c) CDec(r(c)).ToString("0")))).ToArray()
        Using frm = Abrir()
            frm.txtPrv.Text = "20011"
            ' Installment 01 holds the 200 payment and has 300 left; installment 02 keeps its full
            ' 200.
            Assert.Equal({"200 300", "0 200"}, Cuotas(Campo(frm), {"aAbo", "aSal"}))
            frm.cmbRep.SelectedIndex = 1
            frm.chkAnt.Checked = True
            Imprimir(Sub() frm.ImprimirToolStripButton.PerformClick())
            ' In the aging data each installment is aged separately: 01's 300 falls in aV1, and
            ' 02's 200 falls in aPv.
            Assert.Equal({"0 300", "200 0"}, Cuotas(modDataView, {"aPv", "aV1"}))
        End Using
    End Sub

    <Fact>
    Public Sub DobleClic_EntregaDocumentoNumeroYPagos()
        Using frm = Abrir()
            frm.txtPrv.Text = "10001"
            Fila(frm, frm.grdDoc, "davDoc", "aDoc", "Q1000001")
            Invoca(frm, "grdDoc_DoubleClick", frm.grdDoc, EventArgs.Empty)
            Assert.True(frm.IsDisposed)
            ' modDecPagos carries the 400 already paid on Q1000001.
            Assert.Equal({"Q1000001", "01", "400"}, {modClaveDoc, modClaveNum, modDecPagos.ToString("0")})
        End Using
    End Sub

    <Fact>
    Public Sub Imprimir_CadaAgrupacionSuReporte_AntiguedadPorProveedor()
        Using frm = Abrir()
            frm.txtNombre.Text = "QPRV"
            Dim lstRep As New List(Of Integer)
            For intRep As Integer = 0 To 3
                frm.cmbRep.SelectedIndex = intRep
                ' Every grouping prints the same six documents and totals; only the report number
                ' changes.
                Assert.Contains(Imprimir(Sub() frm.ImprimirToolStripButton.PerformClick()), Function(l) l.StartsWith("Total general  (6 registros)") And l.Contains("4,700.00 2,400.00 2,300.00"))
                lstRep.Add(modRep)
            Next
            ' Report kinds 0 to 3 map to reports 9, 12, 13 and 4.
            Assert.Equal({9, 12, 13, 4}, lstRep)
            Assert.Equal("TODOS  LOS  DOCUMENTOS", modMsg)
            frm.cmbRep.SelectedIndex = 1
            frm.chkAnt.Checked = True
            Imprimir(Sub() frm.ImprimirToolStripButton.PerformClick())
            ' With chkAnt on, kind 1 prints the aging layout (mTipRep 1), and its rows are read
            ' from modDataView.
            Assert.Equal(1, mTipRep)
            Dim cols As String() = {"aPv", "aV1", "aV2", "aV3", "aV4", "aV5"}
            ' Each balance falls in exactly one aging column: 500 in aPv, 300 in aV1, 600 in aV3,
            ' 800 in aV4 and 100 in aV5. Q2000001 has no balance and is not checked.
            Assert.Equal({"500 0 0 0 0 0", "0 300 0 0 0 0", "0 0 0 600 0 0", "0 0 0 0 800 0", "0 0 0 0 0 100"},
                         {"Q1000002", "Q2000002", "Q1000001", "Q3000001", "Q3000002"}.Select(Function(d) Doc(modDataView, d, cols)))
            frm.chkVen.Checked = True
            ' Overdue only leaves four records and switches the heading.
            Assert.Contains(Imprimir(Sub() frm.ImprimirToolStripButton.PerformClick()), Function(l) l.StartsWith("Total general  (4 registros)"))
            Assert.Equal("DOCUMENTOS  VENCIDOS", modMsg)
        End Using
    End Sub
End Class
End Namespace
