Imports VB = Microsoft.VisualBasic
Namespace TelveNix
Partial Public Class frmCxp_ManParametros
Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

End Class
End Namespace
