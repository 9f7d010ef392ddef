' Stand-in for the maker's ControlTextBoxString library (not available): a TextBox for text.
' Written for this project from how its callers use it.
Namespace ControlTextBoxString
Public Class clase_TextBoxString
    Inherits TextBox
End Class
End Namespace
