Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' Accounting voucher-type lookup (CntTipPol, accounting database). Hands back
''' modClaveTipPol, the 2-character type ("PE"), or "" when closed without a pick.
''' </summary>
Public Class frmCxp_ConsultarTipPol
    Protected Overrides Sub Limpiar_clave()
        modClaveTipPol = ""
    End Sub
    Protected Overrides Function Leer_catalogo() As DataTable
        Return Llena_tabla(modstrcnnBDCnt, _
            "SELECT CntTipPol_Clave AS aCve, CntTipPol_Nombre AS aDes FROM CntTipPol ORDER BY CntTipPol_Clave")
    End Function
    Protected Overrides Sub Asigna_campos(ByVal drvCat As DataRowView)
        modClaveTipPol = drvCat("aCve").ToString.Trim
    End Sub
End Class
End Namespace
