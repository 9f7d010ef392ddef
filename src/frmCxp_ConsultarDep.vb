Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' Department lookup (CxpDep, payables database). Hands back the number in mintDep (read by
''' frmCxp_AsigCtaCnt) and, as three digits ("007"), in modClaveCec (tested by
''' frmCxp_Movimientos and frmCxp_Prorrateo). 0 and "" when closed without a pick.
''' </summary>
Public Class frmCxp_ConsultarDep
    Protected Overrides Sub Limpiar_clave()
        mintDep = 0
        modClaveCec = ""
    End Sub
    Protected Overrides Function Leer_catalogo() As DataTable
        Return Llena_tabla(modstrcnnBDCxp, _
            "SELECT CxpDep_Cve AS aCve, CxpDep_Des AS aDes FROM CxpDep ORDER BY CxpDep_Cve")
    End Function
    Protected Overrides Sub Asigna_campos(ByVal drvCat As DataRowView)
        mintDep = CInt(Val(drvCat("aCve").ToString))
        modClaveCec = Format(mintDep, "000")
    End Sub
End Class
End Namespace
