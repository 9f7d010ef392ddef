Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace TelveNix
Partial Public Class frmCxp_ManModCdx
	Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "
#End Region

End Class
End Namespace
