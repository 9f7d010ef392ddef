Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' Supplier-selection lookup (OpeSel, operations database). Hands back modClaveSel, the
''' 3-digit selection, or "" when closed without a pick. Every caller sets modAc = 0 (pick);
''' any other value opens it to look only (no Insertar, nothing handed back).
''' </summary>
Public Class frmCxp_ConsultarSelecciones
    Protected Overrides Sub Limpiar_clave()
        modClaveSel = ""
    End Sub
    Protected Overrides ReadOnly Property Permite_insertar() As Boolean
        Get
            Return modAc = 0
        End Get
    End Property
    Protected Overrides Function Leer_catalogo() As DataTable
        Return Llena_tabla(modstrcnnBDOpe, _
            "SELECT OpeSel_Clave AS aCve, OpeSel_Des AS aDes FROM OpeSel ORDER BY OpeSel_Clave")
    End Function
    Protected Overrides Sub Asigna_campos(ByVal drvCat As DataRowView)
        modClaveSel = Rellena_ceros(drvCat("aCve").ToString, 3)
    End Sub
End Class
End Namespace
