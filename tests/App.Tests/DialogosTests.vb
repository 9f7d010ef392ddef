Imports System.Reflection
Namespace TelveNix.Pruebas
''' <summary>Steps shared by the screen tests: a dialog a caller opens, a key sent to a box.</summary>
Friend Module AyudaDialogos
    ''' <summary>
    ''' Runs abrir, which opens a dialog with ShowDialog; once the dialog is on screen, hacer acts
    ''' on it (filters and picks, or closes it); a dialog still open afterwards is closed. Returns
    ''' the dialog's class name (Nothing when none opened).
    ''' </summary>
    Friend Function EnDialogo(ByVal abrir As Action, ByVal hacer As Action(Of Form)) As String
        ' Forms already open, so the timer can tell the new dialog apart from the caller and from
        ' earlier windows.
        Dim lstAntes = Application.OpenForms.Cast(Of Form).ToList()
        Dim strNombre As String = Nothing
        Dim excDialogo As Exception = Nothing
        ' ShowDialog inside abrir blocks this method but runs a modal message loop. This WinForms
        ' Timer still ticks on the UI thread every 100 ms while the dialog is up, and that is how
        ' hacer reaches the dialog.
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     ' The first visible form that was not open before. Forms
                                     ' whose type is named MessageBoxForm are skipped, so a
                                     ' message box the caller shows is not taken for the dialog.
                                     Dim dlg = Application.OpenForms.Cast(Of Form).FirstOrDefault(
                                         Function(f) f.Visible AndAlso Not lstAntes.Contains(f) AndAlso f.GetType.Name <> "MessageBoxForm")
                                     If dlg Is Nothing Then Exit Sub
                                     ' Stopped before hacer runs, so later ticks do not handle the
                                     ' same dialog again.
                                     tmr.Stop()
                                     strNombre = dlg.GetType.Name
                                     ' An exception from hacer is kept here rather than thrown out
                                     ' of the Tick handler. The dialog is still closed, ShowDialog
                                     ' returns, and the exception is rethrown once abrir has
                                     ' ended.
                                     Try
                                         hacer(dlg)
                                     Catch ex As Exception
                                         excDialogo = ex
                                     End Try
                                     ' A dialog that hacer left open, such as after a pick that
                                     ' found nothing, is closed here so that ShowDialog returns.
                                     ' Without this, abrir and the test would wait forever.
                                     If Not dlg.IsDisposed AndAlso dlg.Visible Then dlg.Close()
                                 End Sub
            tmr.Start()
            ' When abrir opens no dialog, it returns at once, the timer is disposed by the Using,
            ' and strNombre stays Nothing.
            abrir()
        End Using
        ' The dialog's class name goes in the message and the original exception is kept as the
        ' inner one, so a failed assertion inside hacer shows which lookup it came from.
        If excDialogo IsNot Nothing Then Throw New Exception("In " & strNombre & ": " & excDialogo.Message, excDialogo)
        Return strNombre
    End Function

    ''' <summary>A lookup dialog of the shared base: types strFiltro in txtNombre, then Insertar.</summary>
    Friend Sub Elige(ByVal dlg As Form, ByVal strFiltro As String)
        ' DirectCast throws for any dialog not derived from frmCxp_ConsultaCatalogo. That error
        ' reaches the test through EnDialogo, labelled with the dialog's name.
        With DirectCast(dlg, frmCxp_ConsultaCatalogo)
            .txtNombre.Text = strFiltro
            .InsertarToolStripButton.PerformClick()
        End With
    End Sub

    ''' <summary>Calls a form's Private handler strHandler(sender, e) (a job a grid or key event starts).</summary>
    Friend Sub Invoca(ByVal frm As Form, ByVal strHandler As String, ByVal sender As Object, ByVal e As EventArgs)
        ' Finds only private instance methods. A wrong name makes GetMethod return Nothing and the
        ' call fails. An exception thrown by the handler arrives wrapped in a
        ' TargetInvocationException.
        frm.GetType().GetMethod(strHandler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {sender, e})
    End Sub
End Module

''' <summary>
''' The lookup dialogs, each opened from a caller in the build (its context menu, as the user
''' right-clicks), filtered by name and picked, so that the caller fills its field.
''' </summary>
<Collection("BD")>
Public Class DialogosTests
    ''' <summary>
    ''' The AmbienteBD parameter is unused; asking for it makes xUnit set up the shared "BD"
    ''' collection fixture before these tests run.
    ''' </summary>
    Public Sub New(ByVal amb As AmbienteBD)
    End Sub

    <Fact>
    Public Sub Antiguedad_ConsultasDeProveedorGrupoYSeleccion_LlenanSuCampo()
        ' Each key is deleted before it is inserted, so a rerun on the same database starts from
        ' the same rows.
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpePrv WHERE OpePrv_Cve IN (@p0, @p1)", "40001", "40002")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom) VALUES (@p0, @p1, @p2)", "40001", "DLG400101AA1", "DLG2 PROVEEDOR UNO")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Rfc, OpePrv_Nom) VALUES (@p0, @p1, @p2)", "40002", "DLG400101AA2", "DLG2 PROVEEDOR DOS")
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeGpo WHERE OpeGpo_Clave = @p0", "403")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeGpo VALUES (@p0, @p1)", "403", "DLG2 GRUPO")
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeSel WHERE OpeSel_Clave = @p0", "404")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeSel VALUES (@p0, @p1)", "404", "DLG2 SELECCION")
        ' msj collects the messages shown while the form is in use; the last check requires that
        ' none appeared.
        Using msj As New Mensajes, frm As New frmCxp_ConsultarAntiguedad
            frm.Show()
            ' The filter is typed in lowercase while the name is stored in uppercase. The key
            ' 40002 still comes back, so the name filter matches regardless of case.
            Assert.Equal("frmCxp_ConsultaProveedores", EnDialogo(Sub() frm.txtPrv.ContextMenu.MenuItems(0).PerformClick(), Sub(d) Elige(d, "dlg2 proveedor dos")))
            Assert.Equal("40002", frm.txtPrv.Text)
            ' An empty ErrorProv text means the field accepted the key the lookup put in it.
            Assert.Equal("", frm.ErrorProv.GetError(frm.txtPrv))
            Assert.Equal("frmCxp_ConsultarGrupos", EnDialogo(Sub() frm.txtGpo.ContextMenu.MenuItems(0).PerformClick(), Sub(d) Elige(d, "DLG2 GRUPO")))
            Assert.Equal("403", frm.txtGpo.Text)
            Assert.Equal("", frm.ErrorProv.GetError(frm.txtGpo))
            Assert.Equal("frmCxp_ConsultarSelecciones", EnDialogo(Sub() frm.txtSel.ContextMenu.MenuItems(0).PerformClick(), Sub(d) Elige(d, "DLG2 SELECCION")))
            Assert.Equal("404", frm.txtSel.Text)
            Assert.Equal("", frm.ErrorProv.GetError(frm.txtSel))
            Assert.Equal("", msj.ToString)
        End Using
    End Sub

    <Fact>
    Public Sub Parametros_ConsultasDeBancoTipoDePolizaCuentaYAlmacen_LlenanSuCampo()
        ' Bank 41, voucher type ZD, account 9108-0001 and warehouse 405 are recreated, one for
        ' each lookup this screen opens.
        Ejecutar(modstrcnnBDCnt, "DELETE FROM ChpBan WHERE ChpBan_Num = @p0", "41")
        Ejecutar(modstrcnnBDCnt, "INSERT INTO ChpBan (ChpBan_Num, ChpBan_Nom) VALUES (@p0, @p1)", "41", "DLG2 BANCO")
        Ejecutar(modstrcnnBDCnt, "DELETE FROM CntTipPol WHERE CntTipPol_Clave = @p0", "ZD")
        Ejecutar(modstrcnnBDCnt, "INSERT INTO CntTipPol (CntTipPol_Clave, CntTipPol_Nombre) VALUES (@p0, @p1)", "ZD", "DLG2 POLIZA")
        Ejecutar(modstrcnnBDCnt, "DELETE FROM CntCat WHERE CntCat_Clave = @p0", "9108-0001")
        Ejecutar(modstrcnnBDCnt, "INSERT INTO CntCat (CntCat_Clave, CntCat_Nombre) VALUES (@p0, @p1)", "9108-0001", "DLG2 CUENTA")
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeAlm WHERE OpeAlm_Clave = @p0", "405")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Nom) VALUES (@p0, @p1)", "405", "DLG2 BODEGA")
        Try
            Using msj As New Mensajes, frm As New frmCxp_ManParametros
                frm.Show()
                Assert.Equal("frmCxp_ConsultarBancos", EnDialogo(Sub() frm.txtBan.ContextMenu.MenuItems(0).PerformClick(), Sub(d) Elige(d, "DLG2 BANCO")))
                Assert.Equal("41", frm.txtBan.Text)
                Assert.Equal("", frm.ErrorProv.GetError(frm.txtBan))
                Assert.Equal("frmCxp_ConsultarTipPol", EnDialogo(Sub() frm.txtPolCar.ContextMenu.MenuItems(0).PerformClick(), Sub(d) Elige(d, "DLG2 POLIZA")))
                Assert.Equal("ZD", frm.txtPolCar.Text)
                ' Besides the key, picking a voucher type fills its name into the label beside the
                ' field.
                Assert.Equal("DLG2 POLIZA", frm.lblPolCar.Text)
                ' The account picker has its own grid: picked by double-click on the filtered row;
                ' a double-click on a filter that leaves no row picks nothing.
                Assert.Equal("frmCxp_CatCtaDesMay", EnDialogo(Sub() frm.txtCc1.ContextMenu.MenuItems(0).PerformClick(),
                                                             Sub(d)
                                                                 ' This dialog is handled by hand because Elige does
                                                                 ' not fit it: its double-click handler does the
                                                                 ' picking.
                                                                 Dim cat = DirectCast(d, frmCxp_CatCtaDesMay)
                                                                 cat.txtNombre.Text = "DLG2 NINGUNA"
                                                                 Invoca(cat, "grdCuenta_DoubleClick", cat.grdCuenta, EventArgs.Empty)
                                                                 ' Still visible after a double-click with an empty
                                                                 ' filter result, so nothing was picked and the
                                                                 ' dialog did not close.
                                                                 Assert.True(cat.Visible)
                                                                 cat.txtNombre.Text = "DLG2 CUENTA"
                                                                 Invoca(cat, "grdCuenta_DoubleClick", cat.grdCuenta, EventArgs.Empty)
                                                             End Sub))
                ' The picked account 9108-0001 is split at the hyphen into its two boxes, and the
                ' label shows the full key again.
                Assert.Equal("9108", frm.txtCc1.Text)
                Assert.Equal("0001", frm.txtCc2.Text)
                Assert.Equal("9108-0001", frm.lblCta0.Text)
                Assert.Equal("DLG2 CUENTA", frm.lblDes0.Text)
                Assert.Equal("frmCxp_ConsultaAlmacen", EnDialogo(Sub() frm.txtAlm.ContextMenu.MenuItems(0).PerformClick(), Sub(d) Elige(d, "DLG2 BODEGA")))
                Assert.Equal("405", frm.txtAlm.Text)
                Assert.Equal("DLG2 BODEGA", frm.lblAlm.Text)
                ' The second menu item opens the warehouse add dialog. It is closed at once; the
                ' check is only that this dialog is the one that opens.
                Assert.Equal("frmCxp_AltaAlmacen", EnDialogo(Sub() frm.txtAlm.ContextMenu.MenuItems(1).PerformClick(), Sub(d) d.Close()))
                Assert.Equal("", msj.ToString)
            End Using
        Finally
            ' Runs whatever the outcome, reloading the parameters from the database so that
            ' globals changed while the screen was in use do not reach other tests.
            modInicio.Leer_Parametros()
        End Try
    End Sub

    <Fact>
    Public Sub AltaLoc_ConsultaDeLocalizaciones_LlenaElCodigoTecleado()
        ' Stored key 090 is typed as 040.
        Ejecutar(modstrcnnBDCnt, "DELETE FROM CntCec WHERE CntCec_Clave = @p0", "090")
        ' Stored as 090; the screen shows it as 040, fifty less, as the check on txtCc expects.
        Ejecutar(modstrcnnBDCnt, "INSERT INTO CntCec VALUES (@p0, @p1)", "090", "DLG2 LOCALIZACION")
        Using msj As New Mensajes, frm As New frmCxp_AltaLoc
            frm.Show()
            Assert.Equal("frmCxp_ConsultarLoc", EnDialogo(Sub() frm.txtCc.ContextMenu.MenuItems(0).PerformClick(), Sub(d) Elige(d, "DLG2 LOCALIZACION")))
            ' The field gets the typed form of the key, not the stored one.
            Assert.Equal("040", frm.txtCc.Text)
            Assert.Equal("DLG2 LOCALIZACION", frm.txtDesc.Text)
            Assert.Equal("", msj.ToString)
        End Using
    End Sub

    <Fact>
    Public Sub AsigCtaCnt_ConsultaDeDepartamentos_SinEleccionNadaYConEleccionElDepartamento()
        Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpDep WHERE CxpDep_Cve = @p0", 401)
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpDep VALUES (@p0, @p1)", 401, "DLG2 DEPARTAMENTO")
        mStaGto = 0 : mGto = 0
        Using msj As New Mensajes, frm As New frmCxp_AsigCtaCnt
            frm.Show()
            ' Closed with no pick: the department a former pick left in mintDep is not used.
            mintDep = 401
            ' This form uses a ContextMenuStrip, not the older ContextMenu the other screens use.
            Assert.Equal("frmCxp_ConsultarDep", EnDialogo(Sub() frm.txtCc.ContextMenuStrip.Items(0).PerformClick(), Sub(d) d.Close()))
            ' The box stays empty even though mintDep holds 401, which shows the value left from a
            ' former pick is ignored.
            Assert.Equal("", frm.txtCc.Text)
            EnDialogo(Sub() frm.txtCc.ContextMenuStrip.Items(0).PerformClick(), Sub(d) Elige(d, "DLG2 DEPARTAMENTO"))
            Assert.Equal("401", frm.txtCc.Text)
            ' Trimmed because the label text may carry padding.
            Assert.Equal("DLG2 DEPARTAMENTO", frm.lblCec.Text.Trim)
            Assert.Equal("", msj.ToString)
        End Using
    End Sub

    ''' <summary>
    ''' Each is opened as its callers (frmCxp_Movimientos, frmCxp_MovimientosMult) open it and hands
    ''' back its global. modNat = 1 lists abonos only.
    ''' </summary>
    <Fact>
    Public Sub TiposYAlmacenes_SinLlamadorEnLaCompilacion_DevuelvenLaClave()
        ' Both names match the filter "DLG2 TIPO". Type 403 is stored with nature "0" and 404 with
        ' "1". Since modClaveTip ends as 404, only the nature "1" row was listed under modNat = 1.
        Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpTip WHERE CxpTip_Tip IN (@p0, @p1)", "403", "404")
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpTip (CxpTip_Tip, CxpTip_Des, CxpTip_Nat) VALUES (@p0, @p1, @p2)", "403", "DLG2 TIPO PAGO", "0")
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpTip (CxpTip_Tip, CxpTip_Des, CxpTip_Nat) VALUES (@p0, @p1, @p2)", "404", "DLG2 TIPO COMPRA", "1")
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeAlm WHERE OpeAlm_Clave = @p0", "403")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Nom) VALUES (@p0, @p1)", "403", "DLG2 ALMACEN")
        Using msj As New Mensajes
            modNat = 1
            ' Call lets a statement begin with New, so the dialog is created and shown the way its
            ' callers do it.
            EnDialogo(Sub() Call New frmCxp_ConsultarTipos().ShowDialog(), Sub(d) Elige(d, "DLG2 TIPO"))
            modNat = 0
            Assert.Equal("404", modClaveTip)
            mGto = 0
            EnDialogo(Sub() Call New frmCxp_ConsultaAlmacen().ShowDialog(), Sub(d) Elige(d, "DLG2 ALMACEN"))
            Assert.Equal("403", modClaveAlm)
            Assert.Equal("", msj.ToString)
        End Using
    End Sub

    ''' <summary>
    ''' The invoice lookup (callers only in frmCxp_Movimientos*): of two CFDI in the folder, only the
    ''' one issued by the supplier's RFC (mRfcBenef) is listed, and the pick hands it back.
    ''' </summary>
    <Fact>
    Public Sub FolFis_ListaLosDelRfcDelProveedor_YDevuelveElElegido()
        ' The folder path is rewritten with forward slashes, as the other paths in these tests
        ' use.
        Dim strDir As String = frmCxp_ConsultarFolFis.Carpeta().Replace("\"c, "/"c)
        IO.Directory.CreateDirectory(strDir)
        ' Builds a minimal CFDI with just the issuer RFC, the total and the stamp's UUID, which
        ' are the values the picked invoice hands back.
        Dim Cfdi = Function(strRfc As String, strUuid As String, strTot As String) _
            "<?xml version=""1.0"" encoding=""UTF-8""?>" &
            "<cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" xmlns:tfd=""http://www.sat.gob.mx/TimbreFiscalDigital"" " &
            "Version=""4.0"" Serie=""D"" Folio=""40"" Fecha=""2026-03-01T10:00:00"" Total=""" & strTot & """>" &
            "<cfdi:Emisor Rfc=""" & strRfc & """ Nombre=""DLG2 EMISOR""/>" &
            "<cfdi:Complemento><tfd:TimbreFiscalDigital UUID=""" & strUuid & """/></cfdi:Complemento></cfdi:Comprobante>"
        Dim strUno As String = strDir & "/dlg2-uno.xml", strOtro As String = strDir & "/dlg2-otro.xml"
        ' One invoice carries the supplier's RFC and the other a different RFC, so a count of one
        ' proves the RFC filter.
        IO.File.WriteAllText(strUno, Cfdi("DLG400101AA2", "40000000-0000-4000-8000-000000000001", "1160.50"))
        IO.File.WriteAllText(strOtro, Cfdi("OTR400101AA9", "40000000-0000-4000-8000-000000000002", "99.00"))
        Try
            mRfcBenef = "DLG400101AA2"
            ' Set beforehand so that the later check on mUuid proves the pick wrote it, not a
            ' value left from earlier.
            mUuid = "stale"
            Using msj As New Mensajes
                EnDialogo(Sub() Call New frmCxp_ConsultarFolFis().ShowDialog(),
                          Sub(d)
                              Dim fol = DirectCast(d, frmCxp_ConsultarFolFis)
                              Assert.Equal("1 comprobante", fol.lblTot.Text)
                              ' The grid holds only the matching invoice, so the double-click
                              ' picks that one.
                              Invoca(fol, "grdCfdi_DoubleClick", fol.grdCfdi, EventArgs.Empty)
                          End Sub)
                Assert.Equal("40000000-0000-4000-8000-000000000001", mUuid)
                ' The Total attribute "1160.50" comes back as the decimal 1160.5.
                Assert.Equal(1160.5D, mdecTot)
                Assert.Equal("DLG400101AA2", mRfc)
                ' mFile holds the bare file name, without the folder.
                Assert.Equal("dlg2-uno.xml", mFile)
                Assert.Equal("", msj.ToString)
            End Using
        Finally
            ' Deleted whatever the outcome, so the folder does not keep these invoices for later
            ' runs.
            IO.File.Delete(strUno)
            IO.File.Delete(strOtro)
        End Try
    End Sub
End Class
End Namespace
