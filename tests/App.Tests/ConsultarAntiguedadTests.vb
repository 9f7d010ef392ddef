Namespace TelveNix.Pruebas
''' <summary>frmCxp_ConsultarAntiguedad: supplier aging, filters, percentages, report 24.</summary>
<Collection("BD")>
Public Class ConsultarAntiguedadTests
    Inherits Consultas

    Public Sub New(a As AmbienteBD)
    End Sub

    ''' <summary>Per test supplier: key, balance, not due, overdue, 1-30, 31-60, 61-90, +90 days.</summary>
    Private Shared Function Saldos(frm As frmCxp_ConsultarAntiguedad) As String()
        ' Each row becomes the supplier key and seven amounts written as whole numbers, sorted by
        ' key so the expected arrays do not depend on grid order. For 10001 this gives balance
        ' 1100 = not due 500 + overdue 600, with all 600 in the a60 column.
        Return Mios(Campo(frm, "davPrv")).OrderBy(Function(r) r!aPrv).Select(Function(r) r!aPrv.ToString.Trim & " " &
            String.Join(" ", {"aSal", "aPorVenc", "aVen", "a30", "a60", "a90", "aM90"}.Select(Function(c) CDec(r(c)).ToString("0")))).ToArray()
    End Function

    Private Shared Function Porcentajes(frm As frmCxp_ConsultarAntiguedad) As Decimal()
        ' Rounded to two places so the values compare exactly with Decimal literals. The key order
        ' is the same as in Saldos, so each position matches the same supplier.
        Return Mios(Campo(frm, "davPrv")).OrderBy(Function(r) r!aPrv).Select(Function(r) Math.Round(CDec(r!aPor), 2)).ToArray()
    End Function

    ''' <summary>
    ''' Expected rows when only the name filter is set. In each row the balance equals not due plus
    ''' overdue, and overdue equals the sum of the four buckets: 600, 300 and 800 + 100.
    ''' </summary>
    Private Shared ReadOnly Completos As String() = {"10001 1100 500 600 0 600 0 0", "10002 300 0 300 300 0 0 0", "10003 900 0 900 0 0 800 100"}

    <Fact>
    Public Sub Abrir_CadaSaldoEnSuPeriodoDeVencimiento()
        Using frm = Abrir(Of frmCxp_ConsultarAntiguedad)()
            frm.txtNombre.Text = "QPRV"
            Assert.Equal(Completos, Saldos(frm))
            ' The labels total the three rows: 1100 + 300 + 900 = 2300, not due 500, overdue 600 +
            ' 300 + 900 = 1800, then 300, 600, 800 and 100 per bucket. The 3 is the row count.
            Assert.Equal({"3", "2,300.00", "500.00", "1,800.00", "300.00", "600.00", "800.00", "100.00"},
                         Textos(frm.lblDocs, frm.lblSal, frm.lblPorVenc, frm.lblVenc, frm.lbl30, frm.lbl60, frm.lbl90, frm.lblm90))
        End Using
    End Sub

    <Fact>
    Public Sub Filtros_NombreSeleccionGrupoYSaldo_PorcentajesSuman100()
        Using frm = Abrir(Of frmCxp_ConsultarAntiguedad)()
            frm.txtNombre.Text = "QPRV"
            ' Each share is the supplier's balance over the 2300 total: 1100/2300 = 47.83,
            ' 300/2300 = 13.04, 900/2300 = 39.13, which add up to 100.
            Assert.Equal({47.83D, 13.04D, 39.13D}, Porcentajes(frm))
            frm.txtSel.Text = "998"
            Assert.Equal({"10003 900 0 900 0 0 800 100"}, Saldos(frm))
            ' With one supplier left, the share is worked out over the filtered total rather than
            ' the earlier 2300.
            Assert.Equal({100D}, Porcentajes(frm))
            frm.txtSel.Text = ""
            frm.txtGpo.Text = "Q01"
            ' Group Q01 leaves two suppliers whose shares, 55 and 45, match 1100 and 900 over
            ' 2000, so they are 10001 and 10003.
            Assert.Equal({55D, 45D}, Porcentajes(frm))
            frm.txtGpo.Text = ""
            frm.cmbSigno.SelectedIndex = 2
            frm.txtImp.Text = "500"
            ' The amount filter is applied through the Enter key handler. With sign index 2 and
            ' 500, only the 300 balance remains, so this index keeps balances below the amount.
            Invoca(frm, "txtImp_KeyDown", frm.txtImp, New KeyEventArgs(Keys.Enter))
            Assert.Equal({"10002 300 0 300 300 0 0 0"}, Saldos(frm))
            Assert.Equal({100D}, Porcentajes(frm))
        End Using
    End Sub

    <Fact>
    Public Sub FechaFinal_PideCalcular_CalcularUsaElNuevoRango()
        Using frm = Abrir(Of frmCxp_ConsultarAntiguedad)()
            frm.txtNombre.Text = "QPRV"
            frm.dtpFechaFin.Value = F(-50)
            ' Changing the end date alone does not recompute. Calcular turns on and printing turns
            ' off until Calcular is clicked.
            Assert.True(frm.CalcularToolStripButton1.Enabled And Not frm.ImprimirToolStripButton.Enabled)
            frm.CalcularToolStripButton1.PerformClick()
            ' Only the balance column is compared. At this cut-off 10001 holds 1000 instead of
            ' 1100, and 10002 holds 2300 instead of 300.
            Assert.Equal({"1000", "2300", "900"}, Saldos(frm).Select(Function(x) x.Split(" "c)(1)))
            Assert.True(frm.ImprimirToolStripButton.Enabled And Not frm.CalcularToolStripButton1.Enabled)
            ' A start date past the first movements: they make the opening balance, which the balance keeps.
            frm.dtpFechaIni.Value = F(-60)
            frm.CalcularToolStripButton1.PerformClick()
            Assert.Equal({"1000", "2300", "900"}, Saldos(frm).Select(Function(x) x.Split(" "c)(1)))
        End Using
    End Sub




    <Fact>
    Public Sub DobleClic_EntregaElProveedorYCierra()
        Using frm = Abrir(Of frmCxp_ConsultarAntiguedad)()
            Fila(frm, frm.grdPrv, "davPrv", "aPrv", "10002")
            Invoca(frm, "grdPrv_DoubleClick", frm.grdPrv, EventArgs.Empty)
            ' The double-click closes the form and leaves the selected supplier's key and name in
            ' the module fields for the caller.
            Assert.True(frm.IsDisposed)
            Assert.Equal({"10002", "QPRV BETA"}, {modClavePrv, modClaveNom})
        End Using
    End Sub

    <Fact>
    Public Sub Imprimir_SaldosDeLaVistaFiltrada()
        Using frm = Abrir(Of frmCxp_ConsultarAntiguedad)()
            frm.txtNombre.Text = "QPRV"
            Dim lst As List(Of String) = Imprimir(Sub() frm.ImprimirToolStripButton.PerformClick())
            ' Printing records report 24 and a filter caption that begins with "Del ".
            Assert.Equal(24, modRep)
            Assert.StartsWith("Del ", modFiltros)
            ' The printed percentage has one decimal, so 47.83 appears as 47.8.
            Assert.Contains(lst, Function(l) l.StartsWith("10001 QPRV ALFA 1,100.00 500.00 600.00 47.8"))
            ' The grand total line repeats the 2300, 500 and 1800 shown on the labels, with 100.0
            ' percent.
            Assert.Contains(lst, Function(l) l.StartsWith("Total general  (3 registros)") And l.Contains("2,300.00 500.00 1,800.00 100.0"))
        End Using
    End Sub

    <Fact>
    Public Sub Nuevo_QuitaFiltrosYRecalculaTodosLosProveedores()
        Using frm = Abrir(Of frmCxp_ConsultarAntiguedad)()
            frm.dtpFechaFin.Value = F(-50)
            frm.CalcularToolStripButton1.PerformClick()
            frm.txtPrv.Text = "10001"
            frm.NuevoToolStripButton.PerformClick()
            ' Nuevo clears the supplier box. With the name set again the rows equal Completos, so
            ' the end date changed earlier was reset too.
            Assert.Equal("", frm.txtPrv.Text)
            frm.txtNombre.Text = "QPRV"
            Assert.Equal(Completos, Saldos(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Errores_ProveedorGrupoYSeleccionInexistentes()
        Using frm = Abrir(Of frmCxp_ConsultarAntiguedad)()
            frm.txtPrv.Text = "10999"
            frm.txtGpo.Text = "Q99"
            frm.txtSel.Text = "Q99"
            ' All three unknown codes are reported at the same time, each on its own text box.
            Assert.Equal({"El proveedor no existe", "No existe el grupo", "No existe la selección"},
                         {frm.ErrorProv.GetError(frm.txtPrv), frm.ErrorProv.GetError(frm.txtGpo), frm.ErrorProv.GetError(frm.txtSel)})
        End Using
    End Sub
End Class
End Namespace
