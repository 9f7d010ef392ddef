Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' Writes one row of the security log (CxpSeguridad) for the current user: type A/M/B/R/P and text.
''' </summary>
Public Class claseRegistraSeguridad
    Public Property NumeroUsuario As String
    Public Property NombreUsuario As String
    Public Property Tipo As String
    Public Property Actividad As String
    ''' <summary>
    ''' Each call opens its own connection to modstrcnnBDCxp. CxpSeguridad_Fec gets the local clock
    ''' time of the insert, and failures propagate to the caller.
    ''' </summary>
    Public Sub Registra_Seguridad()
        Using cnn As New SqlConnection(modstrcnnBDCxp), cmd As New SqlCommand("INSERT INTO CxpSeguridad (CxpSeguridad_Usu, CxpSeguridad_Nom, CxpSeguridad_Tip, CxpSeguridad_Act, CxpSeguridad_Fec) VALUES (@Usu, @Nom, @Tip, @Act, @Fec)", cnn)
            cmd.Parameters.AddWithValue("@Usu", NumeroUsuario)
            cmd.Parameters.AddWithValue("@Nom", NombreUsuario)
            cmd.Parameters.AddWithValue("@Tip", Tipo)
            cmd.Parameters.AddWithValue("@Act", Actividad)
            cmd.Parameters.AddWithValue("@Fec", Now)
            ' The connection opens only once all five parameters are set, and Using closes it even
            ' when the insert throws.
            cnn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
End Namespace
