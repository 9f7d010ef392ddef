Imports System.Data.SqlClient
Namespace TelveNix.Pruebas
''' <summary>
''' Year-end screens opened from the main window, and what the annual close and the transfer
''' change: the globals of the year, the year vector, the current folder and the next year's
''' database, saved before and put back after each test.
''' </summary>
Friend Class AnoDeTrabajo
    Implements IDisposable
    Private ReadOnly strAno, strBD, strCnn, strVector, strCnnSeg, strDir, strBDCnt, strCnnCnt As String

    Public Sub New()
        strAno = modAno : strBD = modstrBDCxp : strCnn = modstrcnnBDCxp : strVector = modVectorAnos
        strCnnSeg = modstrCnnBDSEG : strDir = CurDir() : strBDCnt = modstrBDCnt : strCnnCnt = modstrcnnBDCnt
    End Sub

    ''' <summary>The name of the working year's database with another year.</summary>
    Public Function BD(ByVal intAno As Integer) As String
        Return Mid(strBD, 1, 13) & intAno
    End Function

    Public Function Cnn(ByVal intAno As Integer) As String
        Return strCnn.Replace(strBD, BD(intAno))
    End Function

    ''' <summary>Back to the working year, as when the program starts again.</summary>
    Public Sub Restaurar()
        modAno = strAno : modstrBDCxp = strBD : modstrcnnBDCxp = strCnn : modVectorAnos = strVector
        modstrCnnBDSEG = strCnnSeg : mCieAnu = 0 : modstrBDCnt = strBDCnt : modstrcnnBDCnt = strCnnCnt
        ChDir(strDir)
    End Sub

    ''' <summary>Restores the globals and SegAnos, and drops the next year's database if a close made it.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Restaurar()
        Ejecutar(modstrCnnBDSEG, "UPDATE SegAnos SET SegAnos_VectorAnos = @p0", strVector)
        Dim strCnnM As String = strCnn.Replace(strBD, "master"), strSiguiente As String = BD(CInt(strAno) + 1)
        If CInt(Escalar(strCnnM, "SELECT COUNT(*) FROM master..sysdatabases WHERE name = @p0", strSiguiente)) > 0 Then
            Ejecutar(strCnnM, "EXEC sp_detach_db '" & strSiguiente & "', 'true'")
        End If
        For Each strExt In {"_Data.MDF", "_Log.LDF"}
            IO.File.Delete(modPathBD.Replace("\", "/") & "/Cxp/" & strSiguiente & strExt)
        Next
    End Sub
End Class

Friend Module Pantallas
    ''' <summary>
    ''' Clicks the main window's menu item strMenu, which opens its screen as a dialog, and runs
    ''' accion on that screen once it shows; other windows it opens (not message boxes) are closed
    ''' and their type names returned. The screen is closed afterwards if still open.
    ''' </summary>
    Public Function Abrir(Of T As Form)(ByVal strMenu As String, ByVal accion As Action(Of T)) As List(Of String)
        Dim lstOtras As New List(Of String)
        Using frmMenu As New frmCxp_Principal, tmr As New Timer With {.Interval = 100}, tmrOtras As New Timer With {.Interval = 100}
            ' Two timers: one does not tick again while its handler runs, and accion may open a dialog.
            AddHandler tmrOtras.Tick, Sub()
                                          For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              If frm Is frmMenu OrElse TypeOf frm Is T OrElse frm.GetType().Name = "MessageBoxForm" Then Continue For
                                              lstOtras.Add(frm.GetType().Name)
                                              frm.Close()
                                          Next
                                      End Sub
            AddHandler tmr.Tick, Sub()
                                     Dim frmT As T = Application.OpenForms.OfType(Of T).FirstOrDefault()
                                     If frmT Is Nothing OrElse Not frmT.Visible Then Exit Sub
                                     tmr.Stop()
                                     accion(frmT)
                                     If Not frmT.IsDisposed Then frmT.Close()
                                 End Sub
            frmMenu.Show()
            tmr.Start()
            tmrOtras.Start()
            Dim mni = frmMenu.mnuPrincipal.Items.Cast(Of ToolStripMenuItem).SelectMany(Function(m) m.DropDownItems.Cast(Of ToolStripMenuItem)).First(Function(m) m.Text = strMenu)
            mni.PerformClick()
        End Using
        Return lstOtras
    End Function

    ''' <summary>A document (installment strNum) of amount decImp (Nothing: no amount) with its credit, and a payment of decPago if any.</summary>
    Public Sub DocumentoDelAno(ByVal strCnn As String, ByVal strPrv As String, ByVal strDoc As String, ByVal decImp As Object, Optional ByVal decPago As Decimal = 0, Optional ByVal strFec As String = "20260115", Optional ByVal strNum As String = "01")
        Dim strCve As String = strPrv & strDoc & strNum
        Ejecutar(strCnn, "INSERT INTO CxpDoc VALUES (@p0, @p1, @p5, @p2, 'PROVEEDOR ' + @p2, @p3, 0, @p4, @p4, 1, '001', '', 'CXP')", strCve, strDoc, strPrv, decImp, strFec, strNum)
        Ejecutar(strCnn, "INSERT INTO CxpCdx VALUES (@p0, @p1, @p5, @p2, 'PROVEEDOR ' + @p2, '0', 0, @p3, @p4, @p4, 'COMPRA', 1, '001', '', '')", strCve, strDoc, strPrv, If(decImp, 0D), strFec, strNum)
        If decPago <> 0 Then PagoDelAno(strCnn, strCve, decPago, strFec)
    End Sub

    Public Sub PagoDelAno(ByVal strCnn As String, ByVal strCve As String, ByVal decPago As Decimal, ByVal strFec As String)
        Ejecutar(strCnn, "INSERT INTO CxpCdx VALUES (@p0, @p1, '01', @p2, 'PROVEEDOR ' + @p2, '1', @p3, 0, @p4, @p4, 'PAGO', 1, '002', '', '')", strCve, Mid(strCve, 6, Len(strCve) - 7), Left(strCve, 5), decPago, strFec)
    End Sub

    ''' <summary>The documents (CxpDoc) and movement keys (CxpCdx) of the given suppliers, sorted.</summary>
    Public Function Claves(ByVal strCnn As String, ByVal strTabla As String, ByVal ParamArray strPrv() As String) As String
        Dim dat As DataTable = Tabla(strCnn, "SELECT " & strTabla & "_Cve FROM " & strTabla & " WHERE " & strTabla & "_Prv IN ('" & String.Join("','", strPrv) & "') ORDER BY " & strTabla & "_Cve")
        Return String.Join(" ", dat.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)).Trim))
    End Function
End Module

''' <summary>frmCxp_ManCieAnu, the annual close, from the main window's menu.</summary>
<Collection("BD")>
Public Class CierreAnualTests
    Public Sub New(ByVal amb As AmbienteBD)
    End Sub

    <Fact>
    Public Sub CierreAnual_CreaElAnoSiguienteConLosPendientes_YNoSeRepite()
        Using ano As New AnoDeTrabajo, msj As New Mensajes With {.Respuesta = DialogResult.Yes}
            Dim strCnn26 As String = modstrcnnBDCxp
            DocumentoDelAno(strCnn26, "30001", "Y0101", 1000D, 1000D)
            DocumentoDelAno(strCnn26, "30001", "Y0102", 500D, 200D)
            DocumentoDelAno(strCnn26, "30002", "Y0201", 300D, 300D)
            DocumentoDelAno(strCnn26, "30002", "Y0202", 700D)
            Dim lstOtras = Abrir(Of frmCxp_ManCieAnu)("Cierre anual", Sub(frm)
                                                                       frm.AyudaTodToolStripButton.PerformClick()
                                                                       frm.IniciarToolStripButton.PerformClick()
                                                                   End Sub)
            Assert.Equal({"frmCxp_ManInfo"}, lstOtras)
            Assert.True(mCieAnu = 1, msj.ToString)
            Assert.Contains("Listo para trabajar con el año 2027", msj.ToString)
            ' The program now works in 2027: its database holds the unpaid documents only.
            Assert.Equal("2027", modAno)
            Assert.Equal(ano.BD(2027), modstrBDCxp)
            Assert.Equal("30001Y010201 30002Y020201", Claves(modstrcnnBDCxp, "CxpDoc", "30001", "30002"))
            Assert.Equal("30001Y010201 30001Y010201 30002Y020201", Claves(modstrcnnBDCxp, "CxpCdx", "30001", "30002"))
            Assert.Equal("Proceso automático: Cierre anual. Se creó el 2027.", Escalar(modstrcnnBDCxp, "SELECT CxpSeguridad_Act FROM CxpSeguridad"))
            Assert.Equal(1, CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpSeguridad")))
            Assert.Equal("2027", Mid(CStr(Escalar(modstrCnnBDSEG, "SELECT SegAnos_VectorAnos FROM SegAnos")), 4 * (modSistema - 1) + 1, 4))
            ' 2026 is attached again, unchanged.
            Assert.Equal(4, Claves(strCnn26, "CxpDoc", "30001", "30002").Split(" "c).Length)
            ' Started again, the program works in the year the close wrote into SegAnos.
            Assert.True(modInicio.Iniciar(), msj.ToString)
            Assert.Equal(ano.BD(2027), modstrBDCxp)
            ' The program started again on 2026: the close is refused.
            ano.Restaurar()
            msj.Textos.Clear()
            Abrir(Of frmCxp_ManCieAnu)("Cierre anual", Sub(frm) frm.IniciarToolStripButton.PerformClick())
            Assert.Equal(0, mCieAnu)
            Assert.Contains("ya existe", msj.ToString)
        End Using
    End Sub

    ''' <summary>Runs the close from the main window; returns the screen's last label.</summary>
    Private Shared Function Cerrar() As String
        Dim strFin As String = ""
        Abrir(Of frmCxp_ManCieAnu)("Cierre anual", Sub(frm)
                                                    frm.IniciarToolStripButton.PerformClick()
                                                    strFin = frm.lblFinProceso.Text
                                                End Sub)
        Return strFin
    End Function

    <Fact>
    Public Sub CierreAnual_DocumentoSinImporteOVencimiento_NoSeTomaPorPagado()
        Using ano As New AnoDeTrabajo, msj As New Mensajes With {.Respuesta = DialogResult.Yes}
            ' Each one follows a paid document, whose zero balance it used to inherit.
            DocumentoDelAno(modstrcnnBDCxp, "30003", "Y0301", 1000D, 1000D)
            DocumentoDelAno(modstrcnnBDCxp, "30003", "Y0302", Nothing)
            DocumentoDelAno(modstrcnnBDCxp, "30003", "Y0303", 600D, 600D)
            DocumentoDelAno(modstrcnnBDCxp, "30003", "Y0304", 400D, 100D)
            DocumentoDelAno(modstrcnnBDCxp, "30003", "Y0301", 1000D, strNum:="02")  'Unpaid second installment of a paid one
            Ejecutar(modstrcnnBDCxp, "UPDATE CxpDoc SET CxpDoc_Ven = NULL WHERE CxpDoc_Cve = '30003Y030401'")
            Cerrar()
            Assert.Equal(1, mCieAnu)
            Assert.Equal("30003Y030102 30003Y030201 30003Y030401", Claves(ano.Cnn(2027), "CxpDoc", "30003"))
        End Using
    End Sub

    <Fact>
    Public Sub CierreAnual_SiNoSeGrabaElVectorDeAnos_NoSeDaPorTerminado()
        Using ano As New AnoDeTrabajo, msj As New Mensajes With {.Respuesta = DialogResult.Yes}
            ' The next year's name already taken on the server: the copy can't be attached, so the
            ' year stays 2026, which is attached again, and the close is not reported as done.
            Ejecutar(modstrcnnBDCxp.Replace(modstrBDCxp, "master"), "CREATE DATABASE " & ano.BD(2027))
            Assert.Equal("Proceso abortado.", Cerrar())
            Assert.Contains("Error al adjuntar la Base de Datos", msj.ToString)
            Assert.DoesNotContain("Listo para trabajar", msj.ToString)
            Assert.DoesNotContain("2027", CStr(Escalar(modstrCnnBDSEG, "SELECT SegAnos_VectorAnos FROM SegAnos")))
            Assert.NotNull(Escalar(ano.Cnn(2026), "SELECT COUNT(*) FROM CxpDoc"))
            ano.Dispose()
            msj.Textos.Clear()
            ' A security database without SegAnos: the UPDATE of the year vector fails.
            modstrCnnBDSEG = modstrCnnBDSEG.Replace("BDSeg_" & modClaveLicencia, "master")
            Assert.Equal("Proceso abortado.", Cerrar())
            Assert.Equal(0, mCieAnu)
            Assert.True(msj.ToString.Contains("Error al actualizar datos"), msj.ToString)
            Assert.DoesNotContain("Listo para trabajar", msj.ToString)
            ' The year closed is attached again all the same.
            Assert.NotNull(Escalar(ano.Cnn(2026), "SELECT COUNT(*) FROM CxpDoc"))
        End Using
    End Sub

    <Fact>
    Public Sub CierreAnual_ConOtraSesionEnLaBase_SeDetieneSalvoConfirmacion_YNoSeSepara()
        Using ano As New AnoDeTrabajo, msj As New Mensajes With {.Respuesta = DialogResult.No}, cnn As New SqlConnection(modstrcnnBDCxp)
            cnn.Open()
            Dim bolAbierta As Boolean
            Abrir(Of frmCxp_ManCieAnu)("Cierre anual", Sub(frm) bolAbierta = True)
            Assert.False(bolAbierta)
            Assert.Contains("Hay 1 usuarios conectados", msj.ToString)
            ' Confirmed, the close goes on until the database can't be detached.
            msj.Respuesta = DialogResult.Yes
            Assert.Equal("Proceso abortado.", Cerrar())
            Assert.Contains("Error al separar la Base de Datos", msj.ToString)
            Assert.Equal(0, mCieAnu)
            Assert.Equal("2026", modAno)
            Assert.False(IO.File.Exists(modPathBD.Replace("\", "/") & "/Cxp/" & ano.BD(2027) & "_Data.MDF"))
            ' Alone, but without the log file to copy: the year closed is attached again and no copy is left.
            cnn.Close()
            Dim strLog As String = modPathBD.Replace("\", "/") & "/Cxp/" & ano.BD(2026) & "_Log.LDF"
            IO.File.Move(strLog, strLog & ".x")
            Try
                Assert.Equal("Proceso abortado.", Cerrar())
            Finally
                IO.File.Move(strLog & ".x", strLog)
            End Try
            Assert.NotNull(Escalar(ano.Cnn(2026), "SELECT COUNT(*) FROM CxpDoc"))
            Assert.False(IO.File.Exists(modPathBD.Replace("\", "/") & "/Cxp/" & ano.BD(2027) & "_Data.MDF"))
        End Using
    End Sub
End Class
End Namespace
