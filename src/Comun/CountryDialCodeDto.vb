Namespace TelveNix
''' <summary>One row of the country dialling-code table: ISO alpha-3 code, name and prefix.</summary>
Public Class CountryDialCodeDto
    Public Property Code3 As String
    Public Property Name As String
    Public Property DialCode As String
End Class
End Namespace
