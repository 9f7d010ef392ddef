Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' Movement-type lookup (CxpTip, payables database). modNat chooses the rows: 2 = every type,
''' 0 = cargos (payments) only, 1 = abonos (purchases) only. Hands back modClaveTip, the
''' 3-digit type, or "" when closed without a pick.
''' </summary>
Public Class frmCxp_ConsultarTipos
    Protected Overrides Sub Limpiar_clave()
        modClaveTip = ""
    End Sub
    Protected Overrides Function Leer_catalogo() As DataTable
        Dim strTip As String = _
            "SELECT CxpTip_Tip AS aCve, CxpTip_Des AS aDes, " & _
            "CASE CxpTip_Nat WHEN '0' THEN 'Cargo' WHEN '1' THEN 'Abono' ELSE CxpTip_Nat END AS aNat " & _
            "FROM CxpTip"
        If modNat = 2 Then
            Return Llena_tabla(modstrcnnBDCxp, strTip & " ORDER BY CxpTip_Tip")
        End If
        Return Llena_tabla(modstrcnnBDCxp, strTip & " WHERE CxpTip_Nat = @Nat ORDER BY CxpTip_Tip", _
            New SqlParameter("@Nat", CStr(modNat)))
    End Function
    Protected Overrides Sub Asigna_campos(ByVal drvCat As DataRowView)
        modClaveTip = Rellena_ceros(drvCat("aCve").ToString, 3)
    End Sub
End Class
End Namespace
