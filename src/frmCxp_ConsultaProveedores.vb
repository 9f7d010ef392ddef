Imports System.Data.SqlClient
Namespace TelveNix
''' <summary>
''' Supplier lookup (OpePrv, operations database). Hands back modClavePrv, the 5-digit key as
''' txtPrv takes it ("00042"), or "" when closed without a pick.
''' </summary>
Public Class frmCxp_ConsultaProveedores
    Protected Overrides Sub Limpiar_clave()
        modClavePrv = ""
    End Sub
    Protected Overrides Function Leer_catalogo() As DataTable
        Return Llena_tabla(modstrcnnBDOpe, _
            "SELECT OpePrv_Cve AS aPrv, OpePrv_Nom AS aNom, OpePrv_Rfc AS aRfc " & _
            "FROM OpePrv ORDER BY OpePrv_Nom")
    End Function
    Protected Overrides ReadOnly Property ColumnaNombre() As String
        Get
            Return "aNom"
        End Get
    End Property
    Protected Overrides Sub Asigna_campos(ByVal drvCat As DataRowView)
        modClavePrv = Rellena_ceros(drvCat("aPrv").ToString, 5)
    End Sub
End Class
End Namespace
