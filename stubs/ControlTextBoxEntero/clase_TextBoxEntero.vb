' Stand-in for the maker's ControlTextBoxEntero library (not available): a TextBox that takes
' digits only. Written for this project from how its callers use it.
Namespace ControlTextBoxEntero
Public Class clase_TextBoxEntero
    Inherits TextBox
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
        MyBase.OnKeyPress(e)
    End Sub
End Class
End Namespace
