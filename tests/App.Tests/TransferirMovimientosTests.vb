Namespace TelveNix.Pruebas
''' <summary>frmCxp_TrfMovs, the transfer of last year's movements, from the main window's menu.</summary>
<Collection("BD")>
Public Class TransferirMovimientosTests
    Public Sub New(ByVal amb As AmbienteBD)
    End Sub

    ''' <summary>Runs the transfer from the main window, answering every message with Yes.</summary>
    Private Shared Sub Transferir()
        ' Opens frmCxp_TrfMovs through the menu item with this text and clicks Iniciar.
        Abrir(Of frmCxp_TrfMovs)("Transferir movimientos del año anterior", Sub(frm) frm.IniciarToolStripButton.PerformClick())
    End Sub

    <Fact>
    Public Sub Transferir_CopiaLoQueFaltaDelAnoPasado_YOtraVezNada()
        Using ano As New AnoDeTrabajo, msj As New Mensajes With {.Respuesta = DialogResult.Yes}
            ' Last year's database is created from the BDCxp.sql script, then filled below.
            modInicio.Crear_BaseDatos(ano.BD(2025), "Cxp", "BDCxp.sql")
            Dim strCnn25 As String = ano.Cnn(2025)
            ' Last year holds Y1101 with 400 credited, Y1102 with a later 100 payment, and Y1201.
            DocumentoDelAno(strCnn25, "30011", "Y1101", 1000D, 400D, "20251105")
            DocumentoDelAno(strCnn25, "30011", "Y1102", 500D, 0D, "20251110")
            PagoDelAno(strCnn25, "30011Y110201", 100D, "20251220")
            DocumentoDelAno(strCnn25, "30012", "Y1201", 300D, 300D, "20251201")
            ' This year already holds Y1102 with its credit, but not last year's later payment.
            DocumentoDelAno(modstrcnnBDCxp, "30011", "Y1102", 500D, 0D, "20251110")
            Transferir()
            Assert.Contains("7 movimientos actualizados", msj.ToString)
            ' Y1102 already existed this year, so each document key appears once.
            Assert.Equal("30011Y110101 30011Y110201 30012Y120101", Claves(modstrcnnBDCxp, "CxpDoc", "30011", "30012"))
            Dim strMovs As String = "30011Y110101 30011Y110101 30011Y110201 30011Y110201 30012Y120101 30012Y120101"
            ' Each document ends with two movements; Y1102's second one is last year's missing
            ' payment.
            Assert.Equal(strMovs, Claves(modstrcnnBDCxp, "CxpCdx", "30011", "30012"))
            ' The copied payment is the movement with nature '1', with a debit of 100.
            Assert.Equal(100D, CDec(Escalar(modstrcnnBDCxp, "SELECT CxpCdx_Deb FROM CxpCdx WHERE CxpCdx_Cve = '30011Y110201' AND CxpCdx_Nat = '1'")))
            ' The working year and the database stay on 2026 after the transfer.
            Assert.Equal("2026", modAno)
            Assert.Equal(ano.BD(2026), modstrBDCxp)
            ' A second run finds nothing new.
            msj.Textos.Clear()
            Transferir()
            Assert.Contains("No se encontraron registros nuevos", msj.ToString)
            ' The movements are unchanged, so a repeated transfer adds nothing.
            Assert.Equal(strMovs, Claves(modstrcnnBDCxp, "CxpCdx", "30011", "30012"))
        End Using
    End Sub

    <Fact>
    Public Sub Transferir_SinLaBaseDelAnoPasado_NoCopiaNada()
        Using ano As New AnoDeTrabajo, msj As New Mensajes With {.Respuesta = DialogResult.Yes}
            modInicio.Crear_BaseDatos(ano.BD(2025), "Cxp", "BDCxp.sql")
            ' The data file is at modPathBD/Cxp/<database>_Data.MDF, with the path's backslashes
            ' turned into slashes.
            Dim strArchivo As String = modPathBD.Replace("\", "/") & "/Cxp/" & ano.BD(2025) & "_Data.MDF"
            ' Moving the file away makes last year's database look missing. Finally moves it back
            ' even if Transferir throws.
            IO.File.Move(strArchivo, strArchivo & ".bak")
            Try
                Transferir()
            Finally
                IO.File.Move(strArchivo & ".bak", strArchivo)
            End Try
            Assert.Contains("La Base de Datos " & ano.BD(2025) & ", no existe", msj.ToString)
            Assert.DoesNotContain("Transferencia de Movimientos finalizada", msj.ToString)
            ' Without last year's base, the connection stays on this year's database.
            Assert.Equal(ano.BD(2026), modstrBDCxp)
        End Using
    End Sub
End Class
End Namespace
