Imports System.Diagnostics
Namespace TelveNix.Pruebas
''' <summary>
''' Starts the SQL Server replacement of stubs/SqlServer on port 14331 (or $CXP_PUERTO) with an
''' empty data folder, then runs the program's own start (modInicio.Iniciar) against it, with the
''' settings pointed at that port, key T + port and /tmp/CxpPruebas + port: the databases are
''' created as on a new machine.
''' </summary>
Public Class AmbienteBD
    Implements IDisposable
    Public ReadOnly Raiz As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))
    Public Shared ReadOnly Puerto As String = If(Environment.GetEnvironmentVariable("CXP_PUERTO"), "14331")
    Public ReadOnly Carpeta As String = "/tmp/CxpPruebas" & Puerto
    Private ReadOnly prcServidor As Process
    Public ReadOnly Iniciado As Boolean
    Public ReadOnly MensajesInicio As String

    Public Sub New()
        If IO.Directory.Exists(Carpeta) Then IO.Directory.Delete(Carpeta, True)
        IO.Directory.CreateDirectory("/c/SierraBD/Dot")
        For Each strArchivo In IO.Directory.GetFiles("/c/SierraBD/Dot", "BDDot_T" & Puerto & "_*")
            IO.File.Delete(strArchivo)
        Next
        IO.Directory.CreateDirectory(Carpeta & "/data")
        Dim info As New ProcessStartInfo("dotnet", """" & Raiz & "/stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll"" --port " & Puerto & " --data " & Carpeta & "/data")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        prcServidor = Process.Start(info)
        Dim strLinea As String = prcServidor.StandardOutput.ReadLine()
        If strLinea Is Nothing OrElse Not strLinea.Contains("listening") Then
            Dispose()
            Throw New Exception("SQL Server replacement did not start: " & strLinea)
        End If
        ' The code builds folders as Mid(CurDir(), 1, 2) & "\SierraBD": from /c, /c/SierraBD.
        ChDir("/c")
        With Global.My.MySettings.Default
            .Item("modSvrSql") = "127.0.0.1," & Puerto
            .Item("modClaveLicencia") = "T" & Puerto
            .Item("modPathBD") = Carpeta.Replace("/", "\")
        End With
        Using msj As New Mensajes
            Iniciado = modInicio.Iniciar()
            MensajesInicio = msj.ToString
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not prcServidor.HasExited Then prcServidor.Kill()
    End Sub
End Class

<CollectionDefinition("BD")>
Public Class ColeccionBD
    Implements ICollectionFixture(Of AmbienteBD)
End Class
End Namespace
