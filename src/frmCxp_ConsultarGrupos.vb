Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' Supplier-group lookup (OpeGpo, operations database). Hands back modClaveGpo, the 3-digit
''' group, or "" when closed without a pick.
''' </summary>
Public Class frmCxp_ConsultarGrupos
    Protected Overrides Sub Limpiar_clave()
        modClaveGpo = ""
    End Sub
    Protected Overrides Function Leer_catalogo() As DataTable
        Return Llena_tabla(modstrcnnBDOpe, _
            "SELECT OpeGpo_Clave AS aCve, OpeGpo_Des AS aDes FROM OpeGpo ORDER BY OpeGpo_Clave")
    End Function
    Protected Overrides Sub Asigna_campos(ByVal drvCat As DataRowView)
        modClaveGpo = Rellena_ceros(drvCat("aCve").ToString, 3)
    End Sub
End Class
End Namespace
