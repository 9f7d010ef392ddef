Namespace TelveNix.Pruebas
''' <summary>frmCxp_CatCtaDesMay: the account picker (whole chart or expense accounts) and report 41.</summary>
<Collection("BD")>
Public Class CatCtaDesMayTests
    Inherits Consultas

    ''' <summary>
    ''' xUnit builds the AmbienteBD fixture once for the "BD" collection and passes it in; the
    ''' parameter itself is not used.
    ''' </summary>
    Public Sub New(a As AmbienteBD)
    End Sub

    ''' <summary>Opened as frmCxp_ManParametros opens it (mGto = 0), or for expense accounts (mGto = 1).</summary>
    Private Shared Function Abrir(Optional intGto As Integer = 0) As frmCxp_CatCtaDesMay
        ' mGto 0 lists the whole chart; 1 lists only the expense accounts, 9001 and 9002-0001 in
        ' the seed data.
        mGto = intGto
        Dim frm As New frmCxp_CatCtaDesMay
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub Abrir_TodoElCatalogoOSoloCuentasDeGastos()
        Using frm = Abrir()
            Assert.Equal(6, Cuentas(frm).Length)
        End Using
        Using frm = Abrir(1)
            Assert.Equal({"9001", "9002-0001"}, Cuentas(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Filtros_CuentaNombreYClase()
        Using frm = Abrir()
            frm.txtCta.Text = "9X"
            Assert.Empty(Cuentas(frm))
            frm.txtCta.Text = "9001"
            frm.grdCuenta.CurrentRowIndex = 2
            Assert.Equal(2, frm.grdCuenta.CurrentRowIndex)
            ' Of the four "9001" accounts, only the last level matches "ULTIMA".
            frm.txtNombre.Text = "ULTIMA"
            Assert.Equal({"9001-0001-0001-0001"}, Cuentas(frm))
            frm.cmbMay.SelectedIndex = 1
            Assert.Empty(Cuentas(frm))
        End Using
    End Sub

    <Fact>
    Public Sub DobleClic_EntregaLaCuentaYCierra()
        Using frm = Abrir()
            frm.txtCta.Text = "9002"
            ' The "9002" filter leaves 9002-0001 as the current row; the double click hands its
            ' key and name back in modClaveCnt and modNomCta and closes the form.
            Invoca(frm, "grdCuenta_DoubleClick", frm.grdCuenta, EventArgs.Empty)
            Assert.True(frm.IsDisposed)
            Assert.Equal({"9002-0001", "QCTA GASTO"}, {modClaveCnt, modNomCta})
        End Using
    End Sub

    <Fact>
    Public Sub Imprimir_CatalogoFiltrado()
        Using frm = Abrir()
            frm.txtCta.Text = "9001"
            Dim lst As List(Of String) = Imprimir(Sub() frm.ImprimirToolStripButton.PerformClick())
            ' Report 41 with no location typed leaves the title mTit empty.
            Assert.Equal({"41", ""}, {modRep.ToString, mTit})
            Assert.Contains("9001-0001-0001-0001 QCTA ULTIMA", lst)
            ' The total counts the four "9001" accounts: 9001 and its three lower levels.
            Assert.Contains(lst, Function(l) l.StartsWith("Total general  (4 registros)"))
        End Using
    End Sub

    <Fact>
    Public Sub Nuevo_QuitaLosFiltros()
        Using frm = Abrir()
            frm.txtCta.Text = "9001"
            frm.txtNombre.Text = "ULTIMA"
            frm.NuevoToolStripButton.PerformClick()
            ' Nuevo empties both text filters, and all six accounts return.
            Assert.True(frm.txtCta.Text = "" And frm.txtNombre.Text = "")
            Assert.Equal(6, Cuentas(frm).Length)
        End Using
    End Sub
End Class
End Namespace
