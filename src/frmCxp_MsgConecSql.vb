' Shows a status form with a message, then processes pending window events.
Namespace TelveNix
Public Class frmCxp_MsgConecSql
    Inherits System.Windows.Forms.Form

    Public Overloads Sub Show(ByVal Message As String)
        lblStatus.Text = Message
        Show()
        Application.DoEvents()
    End Sub

End Class
End Namespace
