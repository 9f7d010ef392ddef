Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' Location lookup (CntCec, accounting database). A location is stored under 050-100 but typed
''' as 000-050 (frmCxp_AltaLoc and frmCxp_CatCtaDesMay2 map 000-049 to 050-099 and 050 to 100),
''' so the grid shows and hands back the typed code: modClaveCec = stored key - 50, three digits
''' ("063" is handed back as "013"). "" when closed without a pick.
''' </summary>
Public Class frmCxp_ConsultarLoc
    Protected Overrides Sub Limpiar_clave()
        modClaveCec = ""
    End Sub
    Protected Overrides Function Leer_catalogo() As DataTable
        ' Only the keys a location code can map to.
        Dim datCec As DataTable = Llena_tabla(modstrcnnBDCnt, _
            "SELECT CntCec_Clave AS aCec, CntCec_Nombre AS aDes FROM CntCec " & _
            "WHERE CntCec_Clave >= @Ini AND CntCec_Clave <= @Fin ORDER BY CntCec_Clave", _
            New SqlParameter("@Ini", "050"), New SqlParameter("@Fin", "100"))
        datCec.Columns.Add("aCve", GetType(String))
        For Each drCec As DataRow In datCec.Rows
            If IsNumeric(drCec("aCec").ToString) Then
                drCec("aCve") = Format(CInt(Val(drCec("aCec").ToString)) - 50, "000")
            End If
        Next
        ' A key that is not a number has no code to type; it is left out.
        datCec.DefaultView.RowFilter = "aCve IS NOT NULL"
        Return datCec.DefaultView.ToTable()
    End Function
    Protected Overrides Sub Asigna_campos(ByVal drvCat As DataRowView)
        modClaveCec = drvCat("aCve").ToString
    End Sub
End Class
End Namespace
