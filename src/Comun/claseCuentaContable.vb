Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' One ledger account of the chart (CntCat, accounting database modstrcnnBDCnt), as the
''' registration screens check it before they store it: whether it exists, its name (CntCat
''' ordinal 1) and whether it is last level, i.e. no longer key starts with it (the rule of
''' frmCxp_AsigCtaCnt: entries go to last-level accounts only). Database errors reach the caller.
''' </summary>
Public Class claseCuentaContable
    Public Existe As Boolean
    Public Nombre As String = ""
    Public UltimoNivel As Boolean

    Public Sub Leer(ByVal strCta As String)
        Existe = False
        Nombre = ""
        UltimoNivel = False
        strCta = strCta.Trim
        If strCta = "" Then Exit Sub
        Using cnn As New SqlConnection(modstrcnnBDCnt)
            cnn.Open()
            Using cmd As New SqlCommand("SELECT * FROM CntCat WHERE CntCat_Clave = @Cta", cnn)
                cmd.Parameters.AddWithValue("@Cta", strCta)
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    If dr.Read() Then
                        Existe = True
                        If Not dr.IsDBNull(1) Then Nombre = dr.GetString(1).Trim
                    End If
                End Using
            End Using
            If Not Existe Then Exit Sub
            Using cmd As New SqlCommand("SELECT COUNT(*) FROM CntCat WHERE LEN(CntCat_Clave) > @Len AND LEFT(CntCat_Clave, @Len) = @Cta", cnn)
                cmd.Parameters.AddWithValue("@Len", Len(strCta))
                cmd.Parameters.AddWithValue("@Cta", strCta)
                UltimoNivel = (CInt(cmd.ExecuteScalar()) = 0)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The message for an account that can't be stored ("" when it can): it must exist and be
    ''' last level.
    ''' </summary>
    Public Function Mensaje(ByVal strCta As String) As String
        If Not Existe Then Return "No existe la cuenta contable " & strCta.Trim
        If Not UltimoNivel Then Return "Solo se permiten movimientos a último nivel. La cuenta " & strCta.Trim & " tiene subcuentas."
        Return ""
    End Function
End Class
End Namespace
