Imports System.Reflection
Namespace TelveNix.Pruebas
''' <summary>
''' The registration screens, each opened from frmCxp_Movimientos' own context menu ("Alta ..."):
''' a wrong key gives the form's message, wrong fields get their marks and write nothing, then the
''' record is registered (audit A), read back and changed (M), used in the movement screen, and
''' deleted with a Yes (B), after which the movement screen no longer finds it.
''' </summary>
<Collection("BD")>
Public Class AltasTests
    ''' <summary>
    ''' xUnit supplies the BD collection fixture; this class keeps nothing from it and does not
    ''' inherit Consultas, so the Fila below is its own.
    ''' </summary>
    Public Sub New(ByVal amb As AmbienteBD)
    End Sub

    ''' <summary>A last-level account; its parents (lengths 4, 9, 14) exist too.</summary>
    Private Const Cuenta As String = "9601-0001-0001-0001"

    ''' <summary>
    ''' Deletes then inserts each account, parents first, so every run finds the four keys named "W
    ''' CUENTA " plus the key; the screens copy that name into the rows they write.
    ''' </summary>
    Private Shared Sub Catalogo()
        For Each strCta In {"9601", "9601-0001", "9601-0001-0001", Cuenta}
            Ejecutar(modstrcnnBDCnt, "DELETE FROM CntCat WHERE CntCat_Clave = @p0", strCta)
            Ejecutar(modstrcnnBDCnt, "INSERT INTO CntCat (CntCat_Clave, CntCat_Nombre) VALUES (@p0, @p1)", strCta, "W CUENTA " & strCta)
        Next
    End Sub

    ''' <summary>How many audit records of type strTip start with strAct.</summary>
    Private Shared Function Auditorias(ByVal strTip As String, ByVal strAct As String) As Integer
        ' strAct plus % makes a prefix match, so any text after the key in the audit action still
        ' counts.
        Return CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpSeguridad WHERE CxpSeguridad_Tip = @p0 AND CxpSeguridad_Act LIKE @p1", strTip, strAct & "%"))
    End Function

    ''' <summary>
    ''' The first row for strClave, or Nothing when there is none; the tests use Nothing to show
    ''' that a rejected save wrote nothing.
    ''' </summary>
    Private Shared Function Fila(ByVal strCnn As String, ByVal strSql As String, ByVal strClave As String) As DataRow
        ' Tabla runs strSql with strClave as its parameter.
        Dim dt = Tabla(strCnn, strSql, strClave)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
    End Function

    <Fact>
    Public Sub Almacen_AltaCambioYBaja_DesdeMovimientos()
        Catalogo()
        ' Removing 601 first makes the first save an insert, so its audit is A and the second
        ' save's is M.
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeAlm WHERE OpeAlm_Clave = @p0", "601")
        Const strSql As String = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @p0"
        ' Every confirmation is answered Yes; the movement screen is shown modelessly so the test
        ' keeps running while it is open.
        Using msj As New Mensajes With {.Respuesta = DialogResult.Yes}, frm As New frmCxp_Movimientos
            frm.Show()
            ' EnDialogo clicks the second item of txtAlm's context menu, works on the dialog it
            ' opens, and returns the dialog's class name, which must be the store screen.
            Assert.Equal("frmCxp_AltaAlmacen", EnDialogo(Sub() frm.txtAlm.ContextMenu.MenuItems(1).PerformClick(),
                Sub(d)
                    Dim alm = DirectCast(d, frmCxp_AltaAlmacen)
                    alm.txtAlm.Text = "000"
                    ' Textos.Last is the latest message, here the zero-key one.
                    Assert.Equal("La clave del almacén debe ser > 0", msj.Textos.Last)
                    alm.txtAlm.Text = "601"
                    alm.txtNom.Text = "W ALMACEN"
                    ' Catalogo creates only the 9601 branch, so 9699 is expected not to exist.
                    alm.txtCta.Text = "9699"
                    alm.GuardarToolStripButton.PerformClick()
                    Assert.Equal("No existe la cuenta contable 9699", alm.ErrorProv.GetError(alm.txtCta))
                    ' The bad account blocked the save.
                    Assert.Null(Fila(modstrcnnBDOpe, strSql, "601"))
                    alm.txtCta.Text = Cuenta
                    alm.GuardarToolStripButton.PerformClick()
                    Dim dr = Fila(modstrcnnBDOpe, strSql, "601")
                    ' Ordinals 1 to 3 hold the name, the account, and the account's name copied
                    ' from the catalog at save time.
                    Assert.Equal({"W ALMACEN", Cuenta, "W CUENTA " & Cuenta}, {dr(1), dr(2), dr(3)}.Select(Function(o) CStr(o).Trim))
                    ' Retyping the key reloads the saved row into the boxes.
                    alm.txtAlm.Text = "601"
                    Assert.Equal("W ALMACEN", alm.txtNom.Text)
                    Assert.Equal(Cuenta, alm.txtCta.Text)
                    alm.txtNom.Text = "W ALMACEN DOS"
                    ' This second save is the change that the M audit counts.
                    alm.GuardarToolStripButton.PerformClick()
                End Sub))
            ' Leer_Almacen: the name and, with the accounting link on, an account (no mark).
            frm.txtAlm.Text = "601"
            Assert.Equal("W ALMACEN DOS", frm.lblAlm.Text)
            Assert.Equal("", frm.ErrorProv.GetError(frm.txtAlm))
            ' The same menu item opens a fresh dialog, here only to delete 601.
            EnDialogo(Sub() frm.txtAlm.ContextMenu.MenuItems(1).PerformClick(),
                Sub(d)
                    Dim alm = DirectCast(d, frmCxp_AltaAlmacen)
                    alm.txtAlm.Text = "601"
                    alm.BorrarToolStripButton.PerformClick()
                End Sub)
            Assert.Null(Fila(modstrcnnBDOpe, strSql, "601"))
            ' Setting the same text again raises no TextChanged, so the box is blanked first to
            ' make 601 a change and rerun the lookup.
            frm.txtAlm.Text = ""
            frm.txtAlm.Text = "601"
            Assert.Equal("No existe el almacén", frm.ErrorProv.GetError(frm.txtAlm))
            ' Two messages in all, the zero-key one and the delete confirmation, so neither save
            ' showed a message box.
            Assert.Equal(2, msj.Textos.Count)
            Assert.StartsWith("¿ Desea borrar el almacén 601 W ALMACEN DOS ?", msj.Textos(1))
        End Using
        ' One audit record of each kind: the insert, the change and the delete.
        Assert.Equal({1, 1, 1}, {Auditorias("A", "Alta almacén: 601"), Auditorias("M", "Modificación almacén: 601"), Auditorias("B", "Baja almacén: 601")})
    End Sub

    <Fact>
    Public Sub Tipo_AltaCambioYBaja_DesdeMovimientos()
        Catalogo()
        ' Type 601 is removed so the first save inserts.
        Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpTip WHERE CxpTip_Tip = @p0", "601")
        Const strSql As String = "SELECT * FROM CxpTip WHERE CxpTip_Tip = @p0"
        Using msj As New Mensajes With {.Respuesta = DialogResult.Yes}, frm As New frmCxp_Movimientos
            frm.Show()
            Assert.Equal("frmCxp_AltaTipos", EnDialogo(Sub() frm.txtTip.ContextMenu.MenuItems(1).PerformClick(),
                Sub(d)
                    Dim tip = DirectCast(d, frmCxp_AltaTipos)
                    ' Only two natures are offered, each as number and name.
                    Assert.Equal({"0 - CARGO", "1 - ABONO"}, tip.cmbNat.Items.Cast(Of String))
                    tip.txtTip.Text = "000"
                    Assert.Equal("La clave del tipo debe ser > 0", msj.Textos.Last)
                    tip.txtTip.Text = "601"
                    tip.txtDes.Text = "W COMPRA"
                    tip.txtCta.Text = Cuenta
                    ' Every other field is valid here, so the missing nature alone blocks the
                    ' save.
                    tip.GuardarToolStripButton.PerformClick()
                    Assert.Equal("Seleccione la naturaleza", tip.ErrorProv.GetError(tip.cmbNat))
                    Assert.Null(Fila(modstrcnnBDCxp, strSql, "601"))
                    ' Index 1 is "1 - ABONO"; the row stores just "1", as ordinal 2 shows.
                    tip.cmbNat.SelectedIndex = 1
                    tip.GuardarToolStripButton.PerformClick()
                    Dim dr = Fila(modstrcnnBDCxp, strSql, "601")
                    ' Ordinals 1, 2, 6 and 7 hold the description, the nature, the account and the
                    ' account name.
                    Assert.Equal({"W COMPRA", "1", Cuenta, "W CUENTA " & Cuenta}, {dr(1), dr(2), dr(6), dr(7)}.Select(Function(o) CStr(o).Trim))
                    tip.txtTip.Text = "601"
                    Assert.Equal("W COMPRA", tip.txtDes.Text)
                    ' The reload sets the combo back to the stored nature.
                    Assert.Equal("1 - ABONO", tip.cmbNat.Text)
                    tip.txtDes.Text = "W COMPRA DOS"
                    tip.GuardarToolStripButton.PerformClick()
                End Sub))
            ' Leer_Tip and Leer_Nat: the description and the nature's name.
            frm.txtTip.Text = "601"
            ' lblNat shows the nature's name without its number.
            Assert.Equal("W COMPRA DOS", frm.lblTip.Text)
            Assert.Equal("ABONO", frm.lblNat.Text)
            EnDialogo(Sub() frm.txtTip.ContextMenu.MenuItems(1).PerformClick(),
                Sub(d)
                    Dim tip = DirectCast(d, frmCxp_AltaTipos)
                    tip.txtTip.Text = "601"
                    tip.BorrarToolStripButton.PerformClick()
                End Sub)
            Assert.Null(Fila(modstrcnnBDCxp, strSql, "601"))
            ' Blanked first so that 601 raises TextChanged again.
            frm.txtTip.Text = ""
            frm.txtTip.Text = "601"
            Assert.Equal("El tipo de cargo o abono, no existe", frm.ErrorProv.GetError(frm.txtTip))
            ' Again only the zero-key message and the confirmation.
            Assert.Equal(2, msj.Textos.Count)
            Assert.StartsWith("¿ Desea borrar el tipo 601 W COMPRA DOS ?", msj.Textos(1))
        End Using
        Assert.Equal({1, 1, 1}, {Auditorias("A", "Alta tipo: 601"), Auditorias("M", "Modificación tipo: 601"), Auditorias("B", "Baja tipo: 601")})
    End Sub

    <Fact>
    Public Sub Proveedor_AltaCambioYBaja_DesdeMovimientos()
        Catalogo()
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpePrv WHERE OpePrv_Cve = @p0", "60001")
        ' City 601 and zone 61 are rebuilt with known names for the saved supplier to refer to;
        ' 699 and 69 are expected not to exist.
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeCiu WHERE OpeCiu_Cve = @p0", "601")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeCiu VALUES (@p0, @p1, @p2)", "601", "W CIUDAD", "W ESTADO")
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeZon WHERE OpeZon_Cve = @p0", "61")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeZon (OpeZon_Cve, OpeZon_Nom) VALUES (@p0, @p1)", "61", "W ZONA")
        ' A purchase type of this test's own, to see the supplier's credit days in the movement.
        Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpTip WHERE CxpTip_Tip = @p0", "602")
        ' Nature "1" is the one the types screen lists as ABONO.
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpTip (CxpTip_Tip, CxpTip_Des, CxpTip_Nat) VALUES (@p0, @p1, @p2)", "602", "W FACTURA", "1")
        Const strSql As String = "SELECT * FROM OpePrv WHERE OpePrv_Cve = @p0"
        Using msj As New Mensajes With {.Respuesta = DialogResult.Yes}, frm As New frmCxp_Movimientos
            frm.Show()
            Assert.Equal("frmCxp_AltaProv", EnDialogo(Sub() frm.txtPrv.ContextMenu.MenuItems(1).PerformClick(),
                Sub(d)
                    Dim prv = DirectCast(d, frmCxp_AltaProv)
                    ' A zero key gives its message at once.
                    prv.txtPrv.Text = "00000"
                    Assert.Equal("El número de proveedor debe ser > 0", msj.Textos.Last)
                    prv.txtPrv.Text = "60001"
                    prv.txtNom.Text = "W PROVEEDOR"
                    ' Three characters break the 12-or-13 rule; with the unknown city and zone,
                    ' one Guardar sets all three marks together.
                    prv.txtRfc.Text = "WPR"
                    prv.txtCiu.Text = "699"
                    prv.txtZon.Text = "69"
                    prv.GuardarToolStripButton.PerformClick()
                    Assert.Equal({"El R.F.C. debe tener 12 ó 13 caracteres", "No existe la clave de ciudad", "No existe la zona"},
                                 {prv.ErrorProv.GetError(prv.txtRfc), prv.ErrorProv.GetError(prv.txtCiu), prv.ErrorProv.GetError(prv.txtZon)})
                    ' None of the errors wrote a row.
                    Assert.Null(Fila(modstrcnnBDOpe, strSql, "60001"))
                    ' Twelve characters, within the rule.
                    prv.txtRfc.Text = "WPR260101AB1"
                    prv.txtCiu.Text = "601"
                    prv.txtZon.Text = "61"
                    prv.txtDia.Text = "45"
                    prv.txtCre.Text = "50000"
                    prv.txtCta.Text = Cuenta
                    prv.GuardarToolStripButton.PerformClick()
                    Dim dr = Fila(modstrcnnBDOpe, strSql, "60001")
                    ' Ordinals 1, 2, 5, 16, 17 and 20 hold the RFC, name, city, account, account
                    ' name and zone.
                    Assert.Equal({"WPR260101AB1", "W PROVEEDOR", "601", Cuenta, "W CUENTA " & Cuenta, "61"},
                                 {dr(1), dr(2), dr(5), dr(16), dr(17), dr(20)}.Select(Function(o) CStr(o).Trim))
                    ' Credit days and limit come back as numbers from ordinals 24 and 25.
                    Assert.Equal({45D, 50000D}, {CDec(dr(24)), CDec(dr(25))})
                    prv.txtPrv.Text = "60001"
                    ' Reloading shows the limit with thousands separators and two decimals, 50000
                    ' as "50,000.00", and the city label joins city and state from OpeCiu.
                    Assert.Equal({"W PROVEEDOR", "45", "50,000.00", "W CIUDAD, W ESTADO"}, {prv.txtNom.Text, prv.txtDia.Text, prv.txtCre.Text, prv.lblCiu.Text})
                    prv.txtNom.Text = "W PROVEEDOR DOS"
                    prv.GuardarToolStripButton.PerformClick()
                End Sub))
            ' Leer_Prv reads the name, the limit (GetDecimal 25) and the credit days (GetInt32 24),
            ' which a purchase type turns into the due days.
            frm.txtPrv.Text = "60001"
            Assert.Equal("W PROVEEDOR DOS", frm.lblPrv.Text)
            ' Built with Format, so the expected text follows the same formatting as the label.
            Assert.Equal(Format(50000D, "#,##0.00"), frm.lblLim.Text)
            ' Type 602 picks up the supplier's 45 credit days as the due days.
            frm.txtTip.Text = "602"
            Assert.Equal("45", frm.txtDias.Text)
            EnDialogo(Sub() frm.txtPrv.ContextMenu.MenuItems(1).PerformClick(),
                Sub(d)
                    Dim prv = DirectCast(d, frmCxp_AltaProv)
                    prv.txtPrv.Text = "60001"
                    prv.BorrarToolStripButton.PerformClick()
                End Sub)
            Assert.Null(Fila(modstrcnnBDOpe, strSql, "60001"))
            frm.txtPrv.Text = ""
            ' Blanked first so that 60001 raises TextChanged again after the delete.
            frm.txtPrv.Text = "60001"
            Assert.Equal("El proveedor no existe", frm.ErrorProv.GetError(frm.txtPrv))
            Assert.Equal(2, msj.Textos.Count)
            ' Index 0 of Textos is the zero-key message, so the confirmation is at index 1.
            Assert.StartsWith("¿ Desea borrar el proveedor 60001 W PROVEEDOR DOS ?", msj.Textos(1))
        End Using
        Assert.Equal({1, 1, 1}, {Auditorias("A", "Alta proveedor: 60001"), Auditorias("M", "Modificación proveedor: 60001"), Auditorias("B", "Baja proveedor: 60001")})
    End Sub

    ''' <summary>A toolbar button of the C# form, pressed as the user clicks it.</summary>
    Private Shared Sub Boton(ByVal frm As frmCxp_ALtaBancos, ByVal btn As ToolBarButton)
        ' ToolBarButton has no PerformClick, so the toolbar's protected OnButtonClick is called
        ' through reflection on tbaPrincipal, raising ButtonClick with this button.
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.tbaPrincipal, {New ToolBarButtonClickEventArgs(btn)})
    End Sub

    <Fact>
    Public Sub Banco_AltaCambioYBaja_DesdeMovimientos()
        Catalogo()
        ' Banks live in ChpBan of the accounting database; 61 is removed so the first save
        ' inserts.
        Ejecutar(modstrcnnBDCnt, "DELETE FROM ChpBan WHERE ChpBan_Num = @p0", "61")
        Const strSql As String = "SELECT * FROM ChpBan WHERE ChpBan_Num = @p0"
        Using msj As New Mensajes With {.Respuesta = DialogResult.Yes}, frm As New frmCxp_Movimientos
            frm.Show()
            Assert.Equal("frmCxp_ALtaBancos", EnDialogo(Sub() frm.txtBan.ContextMenu.MenuItems(1).PerformClick(),
                Sub(d)
                    Dim ban = DirectCast(d, frmCxp_ALtaBancos)
                    ' A zero bank key gives its message at once.
                    ban.txtBan.Text = "00"
                    Assert.Equal("El número de banco debe ser > 0", msj.Textos.Last)
                    ban.txtBan.Text = "61"
                    ban.txtNom.Text = "W BANCO"
                    ban.txtSuc.Text = "W SUCURSAL"
                    ban.txtCtaBan.Text = "6100123456"
                    ban.txtCveSat.Text = "012"
                    ' Three segments give 9601-0001-0001, which exists but is not last level, so
                    ' the save stops with a mark on txtCc1.
                    ban.txtCc1.Text = "9601" : ban.txtCc2.Text = "0001" : ban.txtCc3.Text = "0001"
                    Boton(ban, ban.Grabar)
                    Assert.StartsWith("Solo se permiten movimientos a último nivel", ban.ErrorProv.GetError(ban.txtCc1))
                    Assert.Null(Fila(modstrcnnBDCnt, strSql, "61"))
                    ' The fourth segment completes Cuenta, the last-level account.
                    ban.txtCc4.Text = "0001"
                    ban.txtFol.Text = "15"
                    ban.txtDig.Text = "6"
                    ban.txtForChe.Text = "002"
                    ban.nudMaxMov.Value = 12
                    Boton(ban, ban.Grabar)
                    Dim dr = Fila(modstrcnnBDCnt, strSql, "61")
                    ' Columns 1 to 12 are read with DBNull as empty: the four segment boxes 9601,
                    ' 0001, 0001, 0001 are stored joined by dashes as Cuenta, and folio 15, digits
                    ' 6, format 002, 12 and key 012 come back as text.
                    Assert.Equal({"W BANCO", "W SUCURSAL", "6100123456", Cuenta, "", "0", "15", "6", "", "002", "12", "012"},
                                 Enumerable.Range(1, 12).Select(Function(i) If(IsDBNull(dr(i)), "", CStr(dr(i)).Trim)))
                    ' Cancelar empties the key and name boxes, ready for the reload below.
                    Boton(ban, ban.Cancelar)
                    Assert.Equal({"", ""}, {ban.txtBan.Text, ban.txtNom.Text})
                    ban.txtBan.Text = "61"
                    ' The reload splits the account back into its boxes and shows folio 15 padded
                    ' to six digits, 000015.
                    Assert.Equal({"W BANCO", "0001", "BBVA BANCOMER", "000015"}, {ban.txtNom.Text, ban.txtCc4.Text, ban.lblCveSat.Text, ban.lblFolio.Text})
                    ban.txtNom.Text = "W BANCO DOS"
                    Boton(ban, ban.Grabar)
                End Sub))
            ' Leer_Banco: name (ordinal 1), bank account (3) and ledger account (4).
            frm.txtBan.Text = "61"
            Assert.Equal({"W BANCO DOS", "6100123456", Cuenta}, {frm.lblNombreBanco.Text, frm.lblCuentaBanco.Text, frm.lblCtaContab.Text})
            EnDialogo(Sub() frm.txtBan.ContextMenu.MenuItems(1).PerformClick(),
                Sub(d)
                    Dim ban = DirectCast(d, frmCxp_ALtaBancos)
                    ban.txtBan.Text = "61"
                    ' Borrar also goes through Boton and is answered Yes by msj.
                    Boton(ban, ban.Borrar)
                End Sub)
            Assert.Null(Fila(modstrcnnBDCnt, strSql, "61"))
            frm.txtBan.Text = ""
            ' Blanked first so that 61 raises TextChanged again.
            frm.txtBan.Text = "61"
            Assert.Equal("No existe el banco", frm.ErrorProv.GetError(frm.txtBan))
            Assert.Equal(2, msj.Textos.Count)
            ' Textos(1) is the confirmation; index 0 is the zero-key message.
            Assert.StartsWith("¿ Desea borrar el banco 61 W BANCO DOS ?", msj.Textos(1))
        End Using
        ' One audit record each for the insert, the change and the delete.
        Assert.Equal({1, 1, 1}, {Auditorias("A", "Alta banco: 61"), Auditorias("M", "Modificación banco: 61"), Auditorias("B", "Baja banco: 61")})
    End Sub
End Class
End Namespace
