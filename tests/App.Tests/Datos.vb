Imports System.Data.SqlClient
Namespace TelveNix.Pruebas
''' <summary>
''' Test data and checks straight on the databases: strSql names its values @p0, @p1 ... in the
''' order they are given.
''' </summary>
Public Module Datos
    Public Function Comando(ByVal cnn As SqlConnection, ByVal strSql As String, ByVal valores() As Object) As SqlCommand
        Dim cmd As New SqlCommand(strSql, cnn)
        For i As Integer = 0 To valores.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, If(valores(i), DBNull.Value))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Each call opens its own connection and returns ExecuteNonQuery's count of affected rows. The
    ''' Using disposes the command and the connection even when the statement throws.
    ''' </summary>
    Public Function Ejecutar(ByVal strCnn As String, ByVal strSql As String, ByVal ParamArray valores() As Object) As Integer
        Using cnn As New SqlConnection(strCnn), cmd As SqlCommand = Comando(cnn, strSql, valores)
            cnn.Open()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when the query yields no rows.
    ''' </summary>
    Public Function Escalar(ByVal strCnn As String, ByVal strSql As String, ByVal ParamArray valores() As Object) As Object
        Using cnn As New SqlConnection(strCnn), cmd As SqlCommand = Comando(cnn, strSql, valores)
            cnn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' SqlDataAdapter.Fill opens and closes the connection itself, so no Open is called here.
    ''' </summary>
    Public Function Tabla(ByVal strCnn As String, ByVal strSql As String, ByVal ParamArray valores() As Object) As DataTable
        Using cnn As New SqlConnection(strCnn), cmd As SqlCommand = Comando(cnn, strSql, valores), dap As New SqlDataAdapter(cmd)
            Dim dat As New DataTable
            dap.Fill(dat)
            Return dat
        End Using
    End Function
End Module
End Namespace
