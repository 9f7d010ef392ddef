' Stand-in for the maker's ClaseImporteConvertirAtexto library (not available): writes an amount
' in Spanish words, as cheques and receipts print it. Written for this project from its callers.
Namespace ClaseImporteConvertirAtexto
Public Class claseImporteAtexto
    Public Clase_DblImporte As Double
    ''' <summary>"P" pesos (M.N.), "D" dollars (USD).</summary>
    Public Clase_StrMoneda As String = "P"
    Public Clase_StrImporte As String = ""
    Shared ReadOnly Unidades() As String = {"", "UN", "DOS", "TRES", "CUATRO", "CINCO", "SEIS", "SIETE", "OCHO", "NUEVE", "DIEZ",
        "ONCE", "DOCE", "TRECE", "CATORCE", "QUINCE", "DIECISEIS", "DIECISIETE", "DIECIOCHO", "DIECINUEVE", "VEINTE",
        "VEINTIUN", "VEINTIDOS", "VEINTITRES", "VEINTICUATRO", "VEINTICINCO", "VEINTISEIS", "VEINTISIETE", "VEINTIOCHO", "VEINTINUEVE"}
    Shared ReadOnly Decenas() As String = {"", "", "", "TREINTA", "CUARENTA", "CINCUENTA", "SESENTA", "SETENTA", "OCHENTA", "NOVENTA"}
    Shared ReadOnly Centenas() As String = {"", "CIENTO", "DOSCIENTOS", "TRESCIENTOS", "CUATROCIENTOS", "QUINIENTOS", "SEISCIENTOS", "SETECIENTOS", "OCHOCIENTOS", "NOVECIENTOS"}
    ''' <summary>Clase_DblImporte in words into Clase_StrImporte, e.g. "MIL DOSCIENTOS PESOS 50/100 M.N.".</summary>
    Public Sub Clase_ConvierteImporteAtexto()
        Dim decImp As Decimal = Math.Round(CDec(Math.Abs(Clase_DblImporte)), 2)
        Dim lngEnteros As Long = CLng(Math.Floor(decImp))
        Dim intCentavos As Integer = CInt((decImp - lngEnteros) * 100)
        Dim strLetra As String = If(lngEnteros = 0, "CERO", Millones(lngEnteros))
        Dim bolDolar As Boolean = UCase(Clase_StrMoneda) = "D"
        Dim strMoneda As String = If(bolDolar, If(lngEnteros = 1, " DOLAR ", " DOLARES "), If(lngEnteros = 1, " PESO ", " PESOS "))
        If lngEnteros >= 1000000 AndAlso lngEnteros Mod 1000000 = 0 Then strMoneda = " DE" & strMoneda
        Clase_StrImporte = strLetra & strMoneda & Format(intCentavos, "00") & "/100 " & If(bolDolar, "USD", "M.N.")
    End Sub
    Private Shared Function Millones(ByVal n As Long) As String
        If n < 1000000 Then Return Miles(n)
        Dim lngMill As Long = n \ 1000000
        Dim strMill As String = If(lngMill = 1, "UN MILLON", Miles(lngMill) & " MILLONES")
        Return (strMill & " " & Miles(n Mod 1000000)).Trim
    End Function
    Private Shared Function Miles(ByVal n As Long) As String
        If n < 1000 Then Return Cientos(CInt(n))
        Dim intMil As Integer = CInt(n \ 1000)
        Dim strMil As String = If(intMil = 1, "MIL", Cientos(intMil) & " MIL")
        Return (strMil & " " & Cientos(CInt(n Mod 1000))).Trim
    End Function
    Private Shared Function Cientos(ByVal n As Integer) As String
        If n = 100 Then Return "CIEN"
        Dim strCen As String = Centenas(n \ 100)
        Dim intResto As Integer = n Mod 100
        Dim strDec As String
        If intResto < 30 Then
            strDec = Unidades(intResto)
        Else
            strDec = Decenas(intResto \ 10) & If(intResto Mod 10 > 0, " Y " & Unidades(intResto Mod 10), "")
        End If
        Return (strCen & " " & strDec).Trim
    End Function
End Class
End Namespace
