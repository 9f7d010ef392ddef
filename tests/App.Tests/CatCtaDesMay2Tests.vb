Namespace TelveNix.Pruebas
''' <summary>frmCxp_CatCtaDesMay2: expense-account picker and per-location assignment (CntCat_Cen).</summary>
<Collection("BD")>
Public Class CatCtaDesMay2Tests
    Inherits Consultas

    ''' <summary>
    ''' xUnit builds the AmbienteBD fixture once for the "BD" collection and passes it in; the
    ''' parameter itself is not used.
    ''' </summary>
    Public Sub New(a As AmbienteBD)
    End Sub

    ''' <summary>Assignment mode as frmCxp_ManParametros opens it, selection mode as frmCxp_Prorrateo does.</summary>
    Private Shared Function Abrir(Optional intSel As Integer = 0) As frmCxp_CatCtaDesMay2
        ' intSel sets both globals: 0 opens in assignment mode, 1 in selection mode, where a
        ' double click hands the account back and closes the form.
        mGto = intSel
        mStaGto = intSel
        Dim frm As New frmCxp_CatCtaDesMay2
        frm.Show()
        Return frm
    End Function

    ''' <summary>Test accounts in view with their flag for the chosen location ("9001:1").</summary>
    Private Shared Function Marcas(frm As frmCxp_CatCtaDesMay2) As String()
        ' Keeps only the seeded accounts (prefix "900") and turns each into "account:aSta", aSta
        ' being 1 when the account is marked for the current location; sorting makes Equal
        ' independent of view order, and Trim drops the padding of aCta.
        Return CType(Campo(frm, "davCuenta"), DataView).Cast(Of DataRowView).Where(Function(r) r!aCta.ToString.StartsWith("900")).
            Select(Function(r) r!aCta.ToString.Trim & ":" & r!aSta.ToString).OrderBy(Function(c) c).ToArray()
    End Function

    Private Shared Function Cen(strCta As String) As String
        ' CntCat_Cen holds the account's per-location flags, one character each; tests read them
        ' by position.
        Return Escalar(modstrcnnBDCnt, "SELECT CntCat_Cen FROM CntCat WHERE CntCat_Clave = @p0", strCta)
    End Function

    <Fact>
    Public Sub Abrir_CuentasConLaMarcaDeGastos()
        Using frm = Abrir()
            ' With no location typed, the flag shown is the account's own expense mark: 9001
            ' marked, 9003-0001 not.
            Assert.Equal(6, Marcas(frm).Length)
            Assert.Contains("9001:1", Marcas(frm))
            Assert.Contains("9003-0001:0", Marcas(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Localizacion_SuNombreYSusMarcas()
        Using frm = Abrir()
            ' Location 045 fills its name, and the flags switch to that location's: 9002-0001
            ' marked, 9001 not.
            frm.txtCc.Text = "045"
            Assert.Equal("QLOC 45", frm.lblCec.Text)
            Assert.Contains("9002-0001:1", Marcas(frm))
            Assert.Contains("9001:0", Marcas(frm))
            frm.txtCc.Text = "049"
            ' The expected text is kept exactly as the form spells it.
            Assert.Equal("No existe la localizacioón", frm.ErrorProv.GetError(frm.txtCc))
            ' A code with no position is no location, not the one before it.
            frm.txtCc.Text = "045"
            ' After a valid 045, code 060 must show the error and empty the name, not keep 045's
            ' data.
            frm.txtCc.Text = "060"
            Assert.Equal({"No existe la localizacioón", ""}, {frm.ErrorProv.GetError(frm.txtCc), frm.lblCec.Text})
        End Using
    End Sub

    <Fact>
    Public Sub Filtros_AsignadasONoALaLocalizacion()
        Using frm = Abrir()
            frm.txtCc.Text = "045"
            frm.txtCta.Text = "9X"
            Assert.Empty(Marcas(frm))
            frm.txtCta.Text = "900"
            frm.grdCuenta.CurrentRowIndex = 2
            Assert.Equal(2, frm.grdCuenta.CurrentRowIndex)
            ' Index 1 keeps the accounts assigned to 045 (only 9002-0001); index 2 keeps the
            ' unassigned ones, the other five.
            frm.cmbAsig.SelectedIndex = 1
            Assert.Equal({"9002-0001:1"}, Marcas(frm))
            frm.cmbAsig.SelectedIndex = 2
            Assert.Equal(5, Marcas(frm).Length)
        End Using
    End Sub

    <Fact>
    Public Sub Seleccion_DobleClicEntregaLaCuentaYCierra()
        Using frm = Abrir(1)
            ' In selection mode the double click puts the row's key and name in modClaveCnt and
            ' modNomCta, leaves mDep empty and disposes the form.
            Fila(frm, frm.grdCuenta, "davCuenta", "aCta", "9002-0001")
            Invoca(frm, "grdCuenta_DoubleClick", frm.grdCuenta, EventArgs.Empty)
            Assert.True(frm.IsDisposed)
            Assert.Equal({"9002-0001", "QCTA GASTO", ""}, {modClaveCnt, modNomCta, mDep})
        End Using
    End Sub

    <Fact>
    Public Sub Asignacion_MarcaYDesmarcaSinPerderLasDeOtrasLocalizaciones()
        Using frm = Abrir()
            frm.txtCc.Text = "046"
            frm.txtCta.Text = "9003"
            ' With chkAsi on, a double click marks the current account (9003-0001 after the
            ' filter) for the typed location: first 046, then 047.
            frm.chkAsi.Checked = True
            Invoca(frm, "grdCuenta_DoubleClick", frm.grdCuenta, EventArgs.Empty)
            frm.txtCc.Text = "047"
            Invoca(frm, "grdCuenta_DoubleClick", frm.grdCuenta, EventArgs.Empty)
            ' The flags of 046 and 047 sit at characters 96 and 97 of CntCat_Cen: both set gives
            ' "11"; clearing 047 gives "10", leaving 046's mark intact.
            Assert.Equal("11", Mid(Cen("9003-0001"), 96, 2))
            frm.chkAsi.Checked = False
            Invoca(frm, "grdCuenta_DoubleClick", frm.grdCuenta, EventArgs.Empty)
            Assert.Equal("10", Mid(Cen("9003-0001"), 96, 2))
            Assert.Equal({"9003-0001:0"}, Marcas(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Imprimir_CuentasDeLaLocalizacion()
        Using frm = Abrir()
            ' The printout lists the filtered accounts of 045; report 41's title carries the
            ' location's code and name.
            frm.txtCc.Text = "045"
            frm.txtCta.Text = "9002"
            Assert.Contains("9002-0001 QCTA GASTO", Imprimir(Sub() frm.ImprimirToolStripButton.PerformClick()))
            Assert.Equal({"41", "LOC  045  QLOC 45"}, {modRep.ToString, mTit})
        End Using
    End Sub

    <Fact>
    Public Sub Alta_AbreLasLocalizaciones()
        Using frm = Abrir()
            ' This form's Alta button is AltaToolStripButton1, and it always opens the location
            ' screen.
            Assert.Equal("frmCxp_AltaLoc", EnDialogo(Sub() frm.AltaToolStripButton1.PerformClick(), Sub(d) d.Close()))
        End Using
    End Sub

    <Fact>
    Public Sub Nuevo_QuitaLocalizacionYFiltros()
        Using frm = Abrir()
            frm.txtCc.Text = "045"
            frm.txtCta.Text = "9002"
            ' Nuevo clears location, name and account filter, and all six accounts return.
            frm.NuevoToolStripButton.PerformClick()
            Assert.Equal({"", "", ""}, {frm.txtCc.Text, frm.lblCec.Text, frm.txtCta.Text})
            Assert.Equal(6, Marcas(frm).Length)
        End Using
    End Sub
End Class
End Namespace
