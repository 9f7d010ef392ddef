Namespace TelveNix.Pruebas
''' <summary>
''' A cleared list must not empty the catalog: after lista.Clear(), a new GetAll call still returns
''' all 174 entries.
''' </summary>
Public Class CountryDialCodesTests
    <Fact>
    Public Sub GetAll_SortedByCode3_AndNewListEachCall()
        Dim lista = CountryDialCodes.GetAll()
        Assert.Equal(174, lista.Count)
        Assert.Equal(lista.Select(Function(c) c.Code3).OrderBy(Function(c) c, StringComparer.Ordinal), lista.Select(Function(c) c.Code3))
        lista.Clear()
        Assert.Equal(174, CountryDialCodes.GetAll().Count)
    End Sub
End Class
End Namespace
