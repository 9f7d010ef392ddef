Imports System.Reflection
Namespace TelveNix.Pruebas
''' <summary>
''' The parameters screen (frmCxp_ManParametros): what it shows, what it refuses, what Guardar
''' writes to CxpPrm '0001' and to the globals. Every test puts the row back and reloads the
''' globals.
''' </summary>
<Collection("BD")>
Public Class ParametrosTests
    ''' <summary>
    ''' Snapshot of CxpPrm row '0001', taken in the constructor before any test changes it. Restaura
    ''' writes every column back from it, and tests compare against it to prove that Guardar wrote
    ''' nothing.
    ''' </summary>
    Private ReadOnly drPrm As DataRow

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this seeding runs before every test. Each
    ''' fixture row is deleted before it is inserted, so reruns never hit an existing key. ZZ, 49
    ''' and 499 are only deleted, which guarantees they are absent for the unknown-code test.
    ''' </summary>
    Public Sub New(ByVal amb As AmbienteBD)
        ' Rows(0) requires that row '0001' already exists; without it the constructor throws and
        ' no test runs.
        drPrm = Tabla(modstrcnnBDCxp, "SELECT * FROM CxpPrm WHERE CxpPrm_Cve = @p0", "0001").Rows(0)
        ' ZZ is removed but never reinserted, so it stays an unknown voucher type.
        Ejecutar(modstrcnnBDCnt, "DELETE FROM CntTipPol WHERE CntTipPol_Clave IN (@p0, @p1, @p2)", "ZC", "ZE", "ZZ")
        Ejecutar(modstrcnnBDCnt, "INSERT INTO CntTipPol (CntTipPol_Clave, CntTipPol_Nombre) VALUES (@p0, @p1)", "ZC", "DLG2 COMPRAS")
        Ejecutar(modstrcnnBDCnt, "INSERT INTO CntTipPol (CntTipPol_Clave, CntTipPol_Nombre) VALUES (@p0, @p1)", "ZE", "DLG2 EGRESOS")
        ' Bank 49 is deleted and not reinserted, so the screen must report it as missing.
        Ejecutar(modstrcnnBDCnt, "DELETE FROM ChpBan WHERE ChpBan_Num IN (@p0, @p1)", "42", "49")
        Ejecutar(modstrcnnBDCnt, "INSERT INTO ChpBan (ChpBan_Num, ChpBan_Nom) VALUES (@p0, @p1)", "42", "DLG2 BANCO 42")
        ' Group 499 stays absent for the same reason. The insert below gives no column list, so it
        ' depends on OpeGpo having exactly two columns in that order.
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeGpo WHERE OpeGpo_Clave IN (@p0, @p1)", "401", "499")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeGpo VALUES (@p0, @p1)", "401", "DLG2 GRUPO 401")
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeSel WHERE OpeSel_Clave = @p0", "402")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeSel VALUES (@p0, @p1)", "402", "DLG2 SELECCION 402")
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeAlm WHERE OpeAlm_Clave = @p0", "401")
        ' The name GASTOS is what Guardar must copy into modNomAlm when warehouse 401 is saved.
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Nom) VALUES (@p0, @p1)", "401", "GASTOS")
        ' Every prefix of the account is seeded, so each segment typed in the tax-account test
        ' resolves. Each is named "DLG2 " plus its key, which is the name later expected in
        ' NomIvaGto.
        For Each strCta In {"9107", "9107-0001", "9107-0001-0002", "9107-0001-0002-0003"}
            Ejecutar(modstrcnnBDCnt, "DELETE FROM CntCat WHERE CntCat_Clave = @p0", strCta)
            Ejecutar(modstrcnnBDCnt, "INSERT INTO CntCat (CntCat_Clave, CntCat_Nombre) VALUES (@p0, @p1)", strCta, "DLG2 " & strCta)
        Next
    End Sub

    ''' <summary>Writes the saved CxpPrm row back and reloads the globals from it.</summary>
    Private Sub Restaura()
        ' Every column except the key, in table order. Position i becomes parameter @p i and the
        ' key takes the next number. For example, with three columns A, B and C this builds "A =
        ' @p0, B = @p1, C = @p2 ... WHERE CxpPrm_Cve = @p3".
        Dim lstCol = drPrm.Table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).Where(Function(c) c <> "CxpPrm_Cve").ToList()
        Dim strSet = String.Join(", ", lstCol.Select(Function(c, i) c & " = @p" & i))
        ' The values follow the same order as lstCol and end with the key, so each @pN receives
        ' its own column's value.
        Ejecutar(modstrcnnBDCxp, "UPDATE CxpPrm SET " & strSet & " WHERE CxpPrm_Cve = @p" & lstCol.Count,
                 lstCol.Select(Function(c) drPrm(c)).Concat({"0001"}).ToArray())
        ' Globals are reloaded only after the row is written back. Tests change globals such as
        ' modintDigDoc and modVecCxp directly, and reading first would keep the test's values.
        modInicio.Leer_Parametros()
    End Sub

    ''' <summary>
    ''' Reads one column by its suffix; for example, Prm("Gpo") returns CxpPrm_Gpo of row '0001'.
    ''' The suffix is concatenated into the SQL, so only fixed literal suffixes are passed.
    ''' </summary>
    Private Shared Function Prm(ByVal strCol As String) As Object
        Return Escalar(modstrcnnBDCxp, "SELECT CxpPrm_" & strCol & " FROM CxpPrm WHERE CxpPrm_Cve = @p0", "0001")
    End Function

    <Fact>
    Public Sub Abrir_MuestraLosParametrosGuardados()
        ' The update below turns on the first character of CxpPrm_VecCxp and keeps the rest (Mid
        ' from position 2). Finally restores the row whatever the assertions do.
        Try
            ' Option 1 on: the accounting link, which the voucher-type lookup needs.
            Ejecutar(modstrcnnBDCxp, "UPDATE CxpPrm SET CxpPrm_DigDoc = @p0, CxpPrm_Iva = @p1, CxpPrm_PolCar = @p2, CxpPrm_VecCxp = @p3 WHERE CxpPrm_Cve = @p4",
                     9, 8D, "ZE", "1" & Mid(drPrm("CxpPrm_VecCxp"), 2), "0001")
            Using msj As New Mensajes, frm As New frmCxp_ManParametros
                frm.Show()
                ' DigDoc 9 is shown padded to two digits.
                Assert.Equal("09", frm.txtDig.Text)
                ' The expected text is built with the same pattern, so the decimal separator
                ' follows the current culture either way.
                Assert.Equal(Format(8D, "##0.0000"), frm.txtIva.Text)
                Assert.Equal("ZE", frm.txtPolCar.Text)
                ' The label shows the CntTipPol name seeded in the constructor for ZE.
                Assert.Equal("DLG2 EGRESOS", frm.lblPolCar.Text)
                Assert.True(frm.chkIntCnt.Checked)
                ' Private field staCnx is read by reflection; after loading it holds "1", the
                ' value written into the first option character.
                Assert.Equal("1", frm.GetType.GetField("staCnx", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm))
                ' An empty message log means the screen loaded without showing any message.
                Assert.Equal("", msj.ToString)
            End Using
        Finally
            Restaura()
        End Try
    End Sub

    ''' <summary>Enter sets the document digits at once (0 or more than 12 → 8) and formats the rates.</summary>
    <Fact>
    Public Sub Enter_FijaDigitosYFormateaTipoDeCambioEIva()
        Try
            Using msj As New Mensajes, frm As New frmCxp_ManParametros
                frm.Show()
                ' Sets the text, then calls the handler named after the box plus "_KeyDown", as
                ' pressing Enter would. This only works while the handlers keep that naming.
                Dim Enter = Sub(txt As TextBox, strTexto As String)
                                txt.Text = strTexto
                                Invoca(frm, txt.Name & "_KeyDown", txt, New KeyEventArgs(Keys.Enter))
                            End Sub
                ' Worked case: "15" is over 12, so the box shows "08" and modintDigDoc is already
                ' 8 before any Guardar. Then "5" gives "05" and 5.
                Enter(frm.txtDig, "15")
                Assert.Equal("08|8", frm.txtDig.Text & "|" & modintDigDoc)
                Enter(frm.txtDig, "5")
                Assert.Equal("05|5", frm.txtDig.Text & "|" & modintDigDoc)
                Enter(frm.txtTca, "1234.5")
                ' In an en-US culture, 1234.5 is shown as "1,234.5000".
                Assert.Equal(Format(1234.5D, "#,##0.0000"), frm.txtTca.Text)
                Enter(frm.txtIva, "8")
                Assert.Equal(Format(8D, "##0.0000"), frm.txtIva.Text)
                Assert.Equal("", msj.ToString)
            End Using
        Finally
            ' Restaura is needed even without Guardar, because Enter already changed modintDigDoc.
            Restaura()
        End Try
    End Sub

    ''' <summary>A statement or receipt format is accepted only when its report file exists.</summary>
    <Fact>
    Public Sub Formatos_SoloSiExisteSuArchivo()
        ' The original value is kept so Finally can put it back for later tests.
        Dim strPF As String = Environment.GetEnvironmentVariable("programfiles")
        ' A fake Program Files tree in which only the 401 statement and receipt exist. Code 402
        ' therefore has no report file.
        Dim strReps As String = "/tmp/CxpDlg2PF/Sistemas SIERRA/Cuentas Por Pagar/Reps"
        IO.Directory.CreateDirectory(strReps)
        ' Empty files are enough; only their presence matters to this check.
        IO.File.WriteAllText(strReps & "/EdoCta401.rpt", "")
        IO.File.WriteAllText(strReps & "/Recibo401.rpt", "")
        ' This is set after the files exist and before the form is created, so the screen builds
        ' its report paths under the temporary root.
        Environment.SetEnvironmentVariable("programfiles", "/tmp/CxpDlg2PF")
        Try
            Using msj As New Mensajes, frm As New frmCxp_ManParametros
                frm.Show()
                ' Assigning Text alone triggers the check, with no Enter, so ErrorProv is set
                ' immediately.
                frm.txtForFac.Text = "402"
                frm.txtRec.Text = "402"
                Assert.Equal("No existe estado de cuenta|No existe recibo", frm.ErrorProv.GetError(frm.txtForFac) & "|" & frm.ErrorProv.GetError(frm.txtRec))
                frm.txtForFac.Text = "401"
                frm.txtRec.Text = "401"
                ' Two empty errors joined with the separator give "|".
                Assert.Equal("|", frm.ErrorProv.GetError(frm.txtForFac) & "|" & frm.ErrorProv.GetError(frm.txtRec))
                Assert.Equal("", msj.ToString)
            End Using
        Finally
            Environment.SetEnvironmentVariable("programfiles", strPF)
            ' The recursive delete removes the whole temporary tree. No Restaura is needed,
            ' because nothing is saved here.
            IO.Directory.Delete("/tmp/CxpDlg2PF", True)
        End Try
    End Sub

    ''' <summary>Unknown group, bank and voucher type are marked when typed, and Guardar refuses the group.</summary>
    <Fact>
    Public Sub CodigosInexistentes_SeMarcan_YGuardarNoLosEscribe()
        Try
            Using msj As New Mensajes, frm As New frmCxp_ManParametros
                frm.Show()
                ' 499, 49 and ZZ were deleted in the constructor and never reinserted.
                frm.txtGpo.Text = "499"
                Assert.Equal("No existe el grupo", frm.ErrorProv.GetError(frm.txtGpo))
                frm.txtBan.Text = "49"
                Assert.Equal("No existe el Banco", frm.ErrorProv.GetError(frm.txtBan))
                frm.txtPolCar.Text = "ZZ"
                Assert.Equal("No existe el tipo de póliza", frm.ErrorProv.GetError(frm.txtPolCar))
                ' The unknown voucher type is also wiped from the box.
                Assert.Equal("", frm.txtPolCar.Text)
                ' Only the group is left wrong (the seed's payment type PE is not in CntTipPol).
                frm.txtBan.Text = ""
                ' ZE was seeded, so the payment voucher type no longer blocks Guardar. The bank
                ' was emptied just before.
                frm.txtPolAbo.Text = "ZE"
                ' DigDoc is changed so the check below can prove Guardar wrote nothing while the
                ' group was wrong.
                frm.txtDig.Text = "11"
                frm.GuardarToolStripButton.PerformClick()
                Assert.Equal("No existe el grupo", frm.ErrorProv.GetError(frm.txtGpo))
                ' Both columns must still equal the snapshot taken in the constructor.
                Assert.Equal(drPrm("CxpPrm_Gpo"), Prm("Gpo"))
                Assert.Equal(drPrm("CxpPrm_DigDoc"), Prm("DigDoc"))
                Assert.Equal("", msj.ToString)
            End Using
        Finally
            ' Restores the row and the globals changed by the form.
            Restaura()
        End Try
    End Sub

    ''' <summary>
    ''' Guardar writes the row and the globals at once (with the audit record); the next screens
    ''' show the new values: this one again, and the aging query its balance filter.
    ''' </summary>
    <Fact>
    Public Sub Guardar_EscribeCxpPrmYGlobales_QueSiguenLasPantallas()
        ' Audit rows with this action text are counted before and after. Expecting exactly one
        ' more shows Guardar adds one audit record.
        Dim strAud = "SELECT COUNT(*) FROM CxpSeguridad WHERE CxpSeguridad_Act = @p0"
        Dim intAud As Integer = Escalar(modstrcnnBDCxp, strAud, "Modificación: Parámetros.")
        Try
            Using msj As New Mensajes
                ' The inner Using disposes the form before the checks, so the values read come
                ' from the database and the globals, not from the form.
                Using frm As New frmCxp_ManParametros
                    frm.Show()
                    frm.txtDig.Text = "10"
                    frm.txtTca.Text = "17.5"
                    frm.txtIva.Text = "8"
                    frm.txtGpo.Text = "401"
                    frm.txtSel.Text = "402"
                    frm.txtBan.Text = "42"
                    ' Lower-case "zc" is stored as "ZC", as the join below expects.
                    frm.txtPolCar.Text = "zc"
                    frm.txtPolAbo.Text = "ZE"
                    frm.txtAlm.Text = "401"
                    frm.chkDiot.Checked = True
                    ' Delete and cancel of the voucher exclude each other.
                    frm.chkBorPol.Checked = True
                    ' Checking deletion clears cancellation.
                    Assert.False(frm.chkCancPol.Checked)
                    ' Index 1 is stored as CxpPrm_Signo = 1 and must reappear in the aging
                    ' screen's combo.
                    frm.cmbSigno.SelectedIndex = 1
                    frm.GuardarToolStripButton.PerformClick()
                End Using
                Assert.Equal(10, CInt(Prm("DigDoc")))
                Assert.Equal(17.5D, CDec(Prm("Tca")))
                Assert.Equal(8D, CDec(Prm("Iva")))
                ' Each value is trimmed so padding in fixed-width columns does not affect the
                ' comparison.
                Assert.Equal("401|402|42|ZC|401", String.Join("|", {"Gpo", "Sel", "Ban", "PolCar", "Alm"}.Select(Function(c) CStr(Prm(c)).Trim)))
                Dim strVec As String = Prm("VecCxp")
                ' After this save, character 15 of VecCxp is "1" and characters 5–6 read "10".
                Assert.Equal("1|10", Mid(strVec, 15, 1) & "|" & Mid(strVec, 5, 2))
                Assert.Equal(1, CInt(Prm("Signo")))
                ' The warehouse name GASTOS comes from the OpeAlm row seeded in the constructor,
                ' so Guardar looked the name up rather than copying the code.
                Assert.Equal("10|8|42|ZC|GASTOS", String.Join("|", modintDigDoc, modPiva, modBanco, modPolCar, modNomAlm))
                Assert.Equal(intAud + 1, CInt(Escalar(modstrcnnBDCxp, strAud, "Modificación: Parámetros.")))
                ' A new instance must load the digits just saved.
                Using frm As New frmCxp_ManParametros
                    frm.Show()
                    Assert.Equal("10", frm.txtDig.Text)
                End Using
                ' The aging query starts on the saved sign, index 1.
                Using frm As New frmCxp_ConsultarAntiguedad
                    frm.Show()
                    Assert.Equal(1, frm.cmbSigno.SelectedIndex)
                End Using
                Assert.Equal("", msj.ToString)
            End Using
        Finally
            ' Puts back the row and the globals that Guardar changed.
            Restaura()
        End Try
    End Sub

    ''' <summary>A tax account typed by segments: an unknown segment is marked; Guardar stores the account.</summary>
    <Fact>
    Public Sub CuentaDeImpuesto_PorSegmentos_SeGuarda()
        Try
            Using msj As New Mensajes, frm As New frmCxp_ManParametros
                frm.Show()
                ' Guardar checks the stored voucher types too (the seed's PC/PE are not in CntTipPol).
                frm.txtPolCar.Text = "ZC"
                frm.txtPolAbo.Text = "ZE"
                ' Index 2 selects the account whose result is shown in lblCta2 and stored in
                ' CtaIvaGto and modCtaCnt5.
                frm.cmbCtaCnt.SelectedIndex = 2
                frm.txtCc1.Text = "9107"
                frm.txtCc2.Text = "0001"
                ' 9107-0001-0009 was never seeded, so this segment is marked.
                frm.txtCc3.Text = "0009"
                Assert.Equal("No existe la cuenta contable", frm.ErrorProv.GetError(frm.txtCc3))
                frm.txtCc3.Text = "0002"
                frm.txtCc4.Text = "0003"
                ' The label joins the four segments with dashes.
                Assert.Equal("9107-0001-0002-0003", frm.lblCta2.Text)
                frm.GuardarToolStripButton.PerformClick()
                Assert.Equal("", msj.ToString)
            End Using
            ' These are checked after the form is disposed. The name is the CntCat one seeded as
            ' "DLG2 " plus the key.
            Assert.Equal("9107-0001-0002-0003", Prm("CtaIvaGto"))
            Assert.Equal("DLG2 9107-0001-0002-0003", Prm("NomIvaGto"))
            ' The global is updated by Guardar itself, before Restaura runs.
            Assert.Equal("9107-0001-0002-0003", modCtaCnt5)
        Finally
            Restaura()
        End Try
    End Sub

    ''' <summary>Asignar opens the departments' screen with option 26 = "1", the locations' otherwise.</summary>
    <Fact>
    Public Sub Asignar_AbreDepartamentosOLocalizacionesSegunLaOpcion26()
        Try
            Using msj As New Mensajes, frm As New frmCxp_ManParametros
                frm.Show()
                ' Left 25 plus one character plus Mid from 27 replaces only character 26 and keeps
                ' the rest of the vector.
                Dim strVec As String = modVecCxp
                modVecCxp = Left(strVec, 25) & "1" & Mid(strVec, 27)
                ' The name compared is what EnDialogo returns for the dialog that Asignar opens.
                ' The empty lambda just lets it close.
                Assert.Equal("frmCxp_AsigCtaCnt", EnDialogo(Sub() frm.AsignarToolStripButton.PerformClick(), Sub(d)
                                                                                                              End Sub))
                ' modVecCxp is not put back by hand; Restaura reloads it from the row.
                modVecCxp = Left(strVec, 25) & "0" & Mid(strVec, 27)
                ' Opened to assign (mStaGto = 0) even after a pick left mStaGto = 1; there, a
                ' double-click on a filter that leaves no row does nothing.
                mStaGto = 1
                Assert.Equal("frmCxp_CatCtaDesMay2", EnDialogo(Sub() frm.AsignarToolStripButton.PerformClick(),
                                                               Sub(d)
                                                                   Dim cat = DirectCast(d, frmCxp_CatCtaDesMay2)
                                                                   Assert.EndsWith("Asignar cuentas contables a gastos", cat.Text)
                                                                   ' A filter that matches no account, so the
                                                                   ' double-click has no row to act on.
                                                                   cat.txtNombre.Text = "DLG2 NINGUNA"
                                                                   Invoca(cat, "grdCuenta_DoubleClick", cat.grdCuenta, EventArgs.Empty)
                                                               End Sub))
                Assert.Equal("", msj.ToString)
            End Using
        Finally
            ' Restores the globals changed in this test, including modVecCxp and mStaGto.
            Restaura()
        End Try
    End Sub
End Class
End Namespace
