Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' Bank lookup (ChpBan, accounting database). Hands back modClaveBan, the 2-digit bank
''' number ("07"), or "" when closed without a pick.
''' </summary>
Public Class frmCxp_ConsultarBancos
    Protected Overrides Sub Limpiar_clave()
        modClaveBan = ""
    End Sub
    Protected Overrides Function Leer_catalogo() As DataTable
        Return Llena_tabla(modstrcnnBDCnt, _
            "SELECT ChpBan_Num AS aCve, ChpBan_Nom AS aDes, ChpBan_Cta AS aCta FROM ChpBan ORDER BY ChpBan_Num")
    End Function
    Protected Overrides Sub Asigna_campos(ByVal drvCat As DataRowView)
        modClaveBan = Rellena_ceros(drvCat("aCve").ToString, 2)
    End Sub
End Class
End Namespace
