Namespace TelveNix.Pruebas
''' <summary>frmCxp_AsigCtaCnt: the chart of accounts and the accounts of a department (CxpDepCta).</summary>
<Collection("BD")>
Public Class AsigCtaCntTests
    Inherits Consultas

    ''' <summary>
    ''' xUnit builds the AmbienteBD fixture once for the "BD" collection and passes it in, so the
    ''' test database exists before any test runs; the parameter itself is not used.
    ''' </summary>
    Public Sub New(a As AmbienteBD)
    End Sub

    ''' <summary>Opened as the main menu opens it.</summary>
    Private Shared Function Abrir() As frmCxp_AsigCtaCnt
        ' Both globals are cleared because another test class's Abrir sets them to 1, and with
        ' mStaGto = 1 the form lists only the assigned accounts (see
        ' Abrir_ListaElCatalogoDeCuentas).
        mStaGto = 0
        mGto = 0
        Dim frm As New frmCxp_AsigCtaCnt
        ' Show raises the form's load, which fills grdCuenta; callers read the grid right after,
        ' so it must be shown first.
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' Reads department intDep's rows straight from CxpDepCta, sorted, so assertions check what the
    ''' form wrote to the database rather than what it displays.
    ''' </summary>
    Private Shared Function DelDepartamento(intDep As Integer) As String()
        Return Tabla(modstrcnnBDCxp, "SELECT CxpDepCta_Cta FROM CxpDepCta WHERE CxpDepCta_Cve = @p0 ORDER BY CxpDepCta_Cta", intDep).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray()
    End Function

    Private Shared Sub Clic(frm As frmCxp_AsigCtaCnt, strCta As String)
        ' Makes the row whose aCta equals strCta current, then runs the form's grdCuenta_Click
        ' handler with the grid as sender, so the click acts on that row.
        Fila(frm, frm.grdCuenta, "davCuenta", "aCta", strCta)
        Invoca(frm, "grdCuenta_Click", frm.grdCuenta, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub Abrir_ListaElCatalogoDeCuentas()
        Using frm = Abrir()
            ' The seeded chart has six test accounts, and lblTot1 must show the count of the
            ' davCuenta view.
            Assert.Equal(6, Cuentas(frm).Length)
            Assert.Equal(CType(Campo(frm, "davCuenta"), DataView).Count.ToString, frm.lblTot1.Text)
        End Using
        ' Mode 1 lists only the assigned (expense) accounts, with no department typed.
        mStaGto = 1
        ' Created directly, not through Abrir, which would reset mStaGto to 0 before the load.
        Using frm As New frmCxp_AsigCtaCnt
            frm.Show()
            Assert.Equal({"9001", "9002-0001"}, Cuentas(frm))
        End Using
        ' Put back to 0 so later tests open the form in its normal mode.
        mStaGto = 0
    End Sub

    <Fact>
    Public Sub Filtros_CuentaNombreClaseYAsignadas()
        Using frm = Abrir()
            ' No account starts with "9X", so the list empties.
            frm.txtCta.Text = "9X"
            Assert.Empty(Cuentas(frm))
            frm.txtCta.Text = "9001"
            ' The "9001" filter leaves 9001 and its three lower levels, so row 2 exists and
            ' setting it must stick.
            frm.grdCuenta.CurrentRowIndex = 2
            Assert.Equal(2, frm.grdCuenta.CurrentRowIndex)
            frm.txtNombre.Text = "QCTA SUB"
            ' The name filter combines with the account filter: of the four 9001 accounts, two
            ' match "QCTA SUB".
            Assert.Equal({"9001-0001", "9001-0001-0001"}, Cuentas(frm))
            ' Class index 1 excludes every test account; index 0 lifts that filter again.
            frm.cmbMay.SelectedIndex = 1
            Assert.Empty(Cuentas(frm))
            frm.cmbMay.SelectedIndex = 0
            frm.txtCta.Text = "900"
            frm.txtNombre.Text = ""
            frm.txtCc.Text = "911"
            ' With department 911 typed, assigned-only (index 1) under prefix "900" leaves the two
            ' accounts assigned in the seed data.
            frm.cmbAsig.SelectedIndex = 1
            Assert.Equal({"9001", "9002-0001"}, Cuentas(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Departamento_SuNombreYSusCuentas()
        Using frm = Abrir()
            frm.txtCc.Text = "911"
            ' A known code fills the department's name and makes lblTot2 its account count; 911
            ' has one.
            Assert.Equal({"QDEP ONCE", "1"}, Textos(frm.lblCec, frm.lblTot2))
            frm.txtCc.Text = "949"
            ' Unknown code 949 leaves the error text on txtCc.
            Assert.Equal("No existe el departamento", frm.ErrorProv.GetError(frm.txtCc))
        End Using
    End Sub

    <Fact>
    Public Sub Asignar_SoloCuentasDeUltimoNivelUnaVez()
        Using frm = Abrir(), msj As New Mensajes
            frm.txtCc.Text = "913"
            frm.chkAsi.Checked = True
            ' With chkAsi on, each click assigns the clicked account to 913; the second click on
            ' the same account adds no duplicate, and 9001-0001, not a last level, is refused with
            ' a message.
            Clic(frm, "9001-0001-0001-0001")
            Clic(frm, "9001-0001-0001-0001")
            Clic(frm, "9001-0001")
            Assert.StartsWith("Solo se permiten movimientos a último nivel.", msj.ToString)
            Assert.Equal({"9001-0001-0001-0001"}, DelDepartamento(913))
            Assert.Equal("1", frm.lblTot2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Quitar_BorraLaCuentaElegidaDelDepartamento()
        Using frm = Abrir()
            frm.txtCc.Text = "914"
            ' With chkBor on, clicking row 1 of the department's grid deletes that account; 914
            ' goes from two accounts to one.
            frm.chkBor.Checked = True
            frm.grdDepCta.CurrentRowIndex = 1
            Invoca(frm, "grdDepCta_Click", frm.grdDepCta, EventArgs.Empty)
            Assert.Equal({"9002-0001"}, DelDepartamento(914))
            Assert.Equal("1", frm.lblTot2.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Altas_DepartamentosOLocalizacionesSegunLaOpcion26()
        Using frm = Abrir()
            ' Option 26 at "1" makes Alta open the department screen, at "0" the location screen;
            ' the dialog is closed once its type name is read.
            ConOpcion(26, "1", Sub() Assert.Equal("frmCxp_AltaDep", EnDialogo(Sub() frm.AltaToolStripButton.PerformClick(), Sub(d) d.Close())))
            ConOpcion(26, "0", Sub() Assert.Equal("frmCxp_AltaLoc", EnDialogo(Sub() frm.AltaToolStripButton.PerformClick(), Sub(d) d.Close())))
        End Using
    End Sub

    <Fact>
    Public Sub Nuevo_QuitaDepartamentoYFiltros()
        Using frm = Abrir()
            frm.txtCc.Text = "911"
            frm.txtCta.Text = "9001"
            frm.chkAsi.Checked = True
            ' Nuevo clears the department code, its name, the account filter and the assigned-only
            ' check, and the full list of six returns.
            frm.NuevoToolStripButton.PerformClick()
            Assert.Equal({"", "", "", "False"}, {frm.txtCc.Text, frm.lblCec.Text, frm.txtCta.Text, frm.chkAsi.Checked.ToString})
            Assert.Equal(6, Cuentas(frm).Length)
        End Using
    End Sub
End Class
End Namespace
