Imports System.Diagnostics
Namespace TelveNix.Pruebas
''' <summary>
''' Starts the SQL Server replacement of stubs/SqlServer on a free port with an empty data
''' folder, then runs the program's own start (modInicio.Iniciar) against it with the settings of
''' App.config (key T00001): the databases are created as on a new machine.
''' </summary>
Public Class AmbienteBD
    Implements IDisposable
    Public ReadOnly Raiz As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))
    Public ReadOnly Carpeta As String = "/tmp/CxpPruebas"
    Private ReadOnly prcServidor As Process
    Public ReadOnly Iniciado As Boolean

    Public Sub New()
        If IO.Directory.Exists(Carpeta) Then IO.Directory.Delete(Carpeta, True)
        For Each strArchivo In IO.Directory.GetFiles("/SierraBD/Dot", "BDDot_T00001_*")
            IO.File.Delete(strArchivo)
        Next
        IO.Directory.CreateDirectory(Carpeta & "/data")
        Dim info As New ProcessStartInfo("dotnet", """" & Raiz & "/stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll"" --port 14331 --data " & Carpeta & "/data")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        prcServidor = Process.Start(info)
        Dim strLinea As String = prcServidor.StandardOutput.ReadLine()
        If strLinea Is Nothing OrElse Not strLinea.StartsWith("listening") Then Throw New Exception("SQL Server replacement did not start: " & strLinea)
        ' The code builds folders as Mid(CurDir(), 1, 2) & "\SierraBD": from "/" that is /SierraBD.
        ChDir("/")
        Iniciado = modInicio.Iniciar()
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
