Imports System.Data.SqlClient
Namespace TelveNix.Pruebas
''' <summary>The program's start on a new machine: databases, DIOT database and the globals it loads.</summary>
<Collection("BD")>
Public Class InicioTests
    ''' <summary>
    ''' The shared "BD" fixture that started the program; its results are checked here.
    ''' </summary>
    Private ReadOnly amb As AmbienteBD
    Public Sub New(ByVal a As AmbienteBD)
        amb = a
    End Sub

    <Fact>
    Public Sub Iniciar_CreaBasesDatos_DiotYCargaParametros()
        ' If the start failed, its messages become the failure text.
        Assert.True(amb.Iniciado, amb.MensajesInicio)
        ' The operations database name is built from the fixture's port and a year suffix.
        Assert.Equal("BDCxp_T" & AmbienteBD.Puerto & "_2026", modstrBDCxp)
        Assert.True(IO.File.Exists(amb.Carpeta & "/Cxp/" & modstrBDCxp & "_Data.MDF"))
        ' The DIOT database file lives in its own fixed folder, also named after the port.
        Assert.True(IO.File.Exists("/c/SierraBD/Dot/BDDot_T" & AmbienteBD.Puerto & "_Data.MDF"))
        Assert.Equal("1", modStaCnxDot)
        Assert.Equal(100, modVecCxp.Length)
        Assert.Equal(8, modintDigDoc)
        Assert.Equal(16D, modPiva)
        Assert.Equal("PC", modPolCar)
        Assert.Equal("0", Mid(modOpciones, 33, 1))
        Using cnn As New SqlConnection(modstrcnnBDDot), cmd As New SqlCommand("SELECT COUNT(*) FROM DotPai", cnn)
            cnn.Open()
            ' The country table in the DIOT database must hold 241 rows once the start has run.
            Assert.Equal(241, CInt(cmd.ExecuteScalar()))
        End Using
    End Sub
End Class
End Namespace
