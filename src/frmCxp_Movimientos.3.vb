Option Strict Off
Option Explicit On

Namespace TelveNix
Partial Public Class frmCxp_Movimientos
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
#End Region

End Class
End Namespace
