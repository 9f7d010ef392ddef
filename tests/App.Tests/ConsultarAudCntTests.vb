Namespace TelveNix.Pruebas
''' <summary>frmCxp_ConsultarAudCnt: each movement checked against the accounting vouchers; report 27.</summary>
<Collection("BD")>
Public Class ConsultarAudCntTests
    Inherits Consultas

    Public Sub New(a As AmbienteBD)
    End Sub

    ''' <summary>Opens the screen and runs Auditar over the whole range.</summary>
    Private Shared Function Auditado() As frmCxp_ConsultarAudCnt
        ' The form is shown first, so its load has run before Auditar is clicked.
        Dim frm As New frmCxp_ConsultarAudCnt
        frm.Show()
        frm.AuditarCntToolStripButton1.PerformClick()
        Return frm
    End Function

    Private Shared Function Totales(frm As frmCxp_ConsultarAudCnt) As String()
        Return Textos(frm.lblDocs, frm.lblCar, frm.lblAbo, frm.lblSal)
    End Function

    <Fact>
    Public Sub Auditar_MarcaCadaMovimiento_MuestraLosPagosNoRegistrados()
        Using frm = Auditado()
            Dim dav As DataView = Campo(frm)
            ' After the audit the filters sit at index 2 of cmbAudCxp and index 1 of cmbTip. The
            ' printed captions name these NO REGISTRADOS and PAGOS.
            Assert.Equal({2, 1}, {frm.cmbAudCxp.SelectedIndex, frm.cmbTip.SelectedIndex})
            Assert.Equal({"Q1000001 400 0"}, Mios(dav).Select(Function(r) r!aDoc & " " & CDec(r!aDeb).ToString("0") & " " & r!aCnt))
            ' A new DataView over the same table ignores the screen's filter. Of its nine
            ' movements only one has aCnt 0, matching the single row of the filtered view.
            Assert.Equal({"0", "1", "1", "1", "1", "1", "1", "1", "1"}, Col(New DataView(dav.Table), "aCnt"))
            ' Auditar stays disabled once the audit has run.
            Assert.False(frm.AuditarCntToolStripButton1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Filtros_RegistradosTipoNombreYFechas_RangoSinMovimientosNoMuestraNada()
        Using frm = Auditado()
            frm.txtNombre.Text = "QPRV"
            frm.cmbAudCxp.SelectedIndex = 1
            frm.cmbTip.SelectedIndex = 2
            ' Index 1 of cmbAudCxp keeps the marked movements. With cmbTip at 2 the six rows carry
            ' no charges, so the balance equals the 4700 of credits.
            Assert.Equal({"6", "0.00", "4,700.00", "4,700.00"}, Totales(frm))
            frm.cmbTip.SelectedIndex = 0
            ' With every type, the eight marked movements give 4700 − 2000 = 2700. On this screen
            ' the balance is credits minus charges.
            Assert.Equal({"8", "2,000.00", "4,700.00", "2,700.00"}, Totales(frm))
            frm.dtpFechaIni.Value = F(-50)
            frm.dtpFechaFin.Value = F(-25)
            ' A range with no movements sets every label to zero instead of keeping the last
            ' totals.
            Assert.Equal({"0", "0.00", "0.00", "0.00"}, Totales(frm))
            frm.dtpFechaIni.Value = F(-75)
            Assert.Equal({"4", "0.00", "4,100.00", "4,100.00"}, Totales(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Imprimir_LaAuditoriaFiltrada()
        Using frm = Auditado()
            frm.txtNombre.Text = "QPRV"
            ' Only the unregistered 400 payment is printed, as a single record.
            Assert.Contains(Imprimir(Sub() frm.ImprimirToolStripButton.PerformClick()), Function(l) l.StartsWith("Total general  (1 registro)") And l.Contains("400.00"))
            Assert.Equal({"27", "NO REGISTRADOS"}, {modRep.ToString, modAudCxp})
            Assert.EndsWith("  -  PAGOS", modFiltros)
        End Using
    End Sub

    <Fact>
    Public Sub DobleClic_EntregaElMovimientoYCierra()
        Using frm = Auditado()
            frm.txtNombre.Text = "QPRV"
            Invoca(frm, "grdDoc_DoubleClick", frm.grdDoc, EventArgs.Empty)
            Assert.True(frm.IsDisposed)
            ' With the name filter a single row remains, and the double-click hands over its
            ' document, number, supplier key and name.
            Assert.Equal({"Q1000001", "01", "10001", "QPRV ALFA"}, {modClaveDoc, modClaveNum, modClavePrv, modClaveNom})
        End Using
    End Sub

    <Fact>
    Public Sub Nuevo_ConservaLasMarcasDeContabilidad()
        Using frm As New frmCxp_ConsultarAudCnt
            frm.Show()
            ' An audit from day -15 on clamps the pickers; Nuevo brings back the whole range (the payment of day -20).
            frm.dtpFechaIni.Value = F(-15)
            frm.AuditarCntToolStripButton1.PerformClick()
            frm.NuevoToolStripButton.PerformClick()
            frm.txtNombre.Text = "QPRV"
            frm.cmbAudCxp.SelectedIndex = 2
            ' After Nuevo reloads the whole range, the unregistered payment is listed again
            ' without a new audit.
            Assert.Equal({"Q1000001"}, Col(Campo(frm)))
        End Using
    End Sub
End Class
End Namespace
