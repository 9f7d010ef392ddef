Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' Warehouse lookup (OpeAlm, operations database). Hands back modClaveAlm, the 3-digit
''' warehouse ("100" is the expense warehouse), or "" when closed without a pick.
''' </summary>
Public Class frmCxp_ConsultaAlmacen
    Protected Overrides Sub Limpiar_clave()
        modClaveAlm = ""
    End Sub
    Protected Overrides Function Leer_catalogo() As DataTable
        Return Llena_tabla(modstrcnnBDOpe, _
            "SELECT OpeAlm_Clave AS aCve, OpeAlm_Nom AS aDes FROM OpeAlm ORDER BY OpeAlm_Clave")
    End Function
    Protected Overrides Sub Asigna_campos(ByVal drvCat As DataRowView)
        modClaveAlm = Rellena_ceros(drvCat("aCve").ToString, 3)
    End Sub
End Class
End Namespace
