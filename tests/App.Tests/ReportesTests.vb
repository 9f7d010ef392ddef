Namespace TelveNix.Pruebas
''' <summary>The report window's reports (claseReporteCxp, built from the globals as frmCxp_ImpReportes does).</summary>
<Collection("BD")>
Public Class ReportesTests
    Public Sub New(ByVal amb As AmbienteBD)
    End Sub

    ''' <summary>A view of the given "name:type" columns (S text, F date, M money, N whole) and rows.</summary>
    Private Shared Function Vista(ByVal strCols As String, ByVal ParamArray filas()() As Object) As DataView
        ' Type codes: F is Date, M is Decimal, N is Integer, and any other letter is String. For
        ' example, "aDia:N" becomes an Integer column.
        Dim dt As New DataTable
        ' Columns are separated by single spaces, and each must contain a colon, or p(1) does not
        ' exist.
        For Each strCol In strCols.Split(" "c)
            Dim p = strCol.Split(":"c)
            dt.Columns.Add(p(0), If(p(1) = "F", GetType(Date), If(p(1) = "M", GetType(Decimal), If(p(1) = "N", GetType(Integer), GetType(String)))))
        Next
        For Each fila In filas
            ' Each array fills a row by position, in the order the columns were declared.
            dt.Rows.Add(fila)
        Next
        Return dt.DefaultView
    End Function

    Private Shared Function Reporte(ByVal intRep As Integer, ByVal dav As DataView, Optional ByVal intTipRep As Integer = 0) As claseReporteCxp
        ' These globals must be set before DesdeGlobales, which builds the report from them.
        modRep = intRep : modDataView = dav : mTipRep = intTipRep : modFiltros = "DLG2"
        Return claseReporteCxp.DesdeGlobales()
    End Function

    <Fact>
    Public Sub CadaReporte_ImprimeSusRenglones_YLosTotalesDelAgrupado()
        Dim f1 As New Date(2026, 3, 1), f2 As New Date(2026, 3, 5)
        Dim davMov = Vista("aCve:S aFec:F aDoc:S aNum:S aVen:F aPrv:S aNom:S aDes:S aPol:S aTip:S aDti:S aNat:S aCnt:S aDeb:M aHab:M aIva:M",
            New Object() {"40001D1", f1, "D1", "01", f2, "40001", "DLG2 UNO", "COMPRA", "PC1", "401", "COMPRA", "1", "1", 0D, 250.5D, 16D},
            New Object() {"40001D1", f2, "D1", "01", f2, "40001", "DLG2 UNO", "PAGO", "PE1", "402", "PAGO", "0", "0", 100D, 0D, 0D},
            New Object() {"40002D2", f2, "D2", "01", f2, "40002", "DLG2 DOS", "PAGO", "PE2", "402", "PAGO", "0", "1", 30D, 0D, 0D})
        ' Sorting by supplier keeps each supplier's rows together for the per-supplier subtotals.
        davMov.Sort = "aPrv, aCve"
        Dim davDoc = Vista("aCve:S aDoc:S aNum:S aFec:F aVen:F aPrv:S aNom:S aTip:S aDti:S aImp:M aAbo:M aSal:M aDia:N aPv:M aV1:M aV2:M aV3:M aV4:M aV5:M",
            New Object() {"40001D1", "D1", "01", f1, f2, "40001", "DLG2 UNO", "401", "COMPRA", 250.5D, 100D, 150.5D, 3, 0D, 150.5D, 0D, 0D, 0D, 0D})
        Dim davAnt = Vista("aPrv:S aNom:S aSal:M aPorVenc:M aVen:M aPor:M a30:M a60:M a90:M aM90:M",
            New Object() {"40001", "DLG2 UNO", 150.5D, 0D, 150.5D, 100D, 150.5D, 0D, 0D, 0D})
        Dim davCat = Vista("aCta:S aNom:S", New Object() {"9107-0001", "DLG2 CUENTA"})

        Dim lstFallas As New List(Of String)
        ' An entry is recorded when the detail-line count differs from the view's row count, or
        ' when no detail cell holds the expected value. The last page is then rendered, so layout
        ' runs to the end.
        Dim Revisa = Sub(intRep As Integer, dav As DataView, strValor As String, intTipRep As Integer)
                         Using rep = Reporte(intRep, dav, intTipRep)
                             Dim lstDet = rep.Lineas.Where(Function(l) l.Tipo = TipoLineaReporte.Detalle).ToList()
                             If lstDet.Count <> dav.Count OrElse Not lstDet.Any(Function(l) l.Celdas.Contains(strValor)) Then lstFallas.Add(intRep & "/" & intTipRep)
                             ' ContarPaginas minus one is the index of the last page.
                             rep.ImagenPagina(rep.ContarPaginas(rep.AreaVista) - 1).Dispose()
                         End Using
                     End Sub
        ' "DLG2 DOS" is the supplier of the last sorted row, so finding it shows the final row was
        ' printed.
        For Each intRep In {6, 14, 15, 16, 17, 18, 19, 20, 27, 28, 29, 30, 31, 32, 56}
            Revisa(intRep, davMov, "DLG2 DOS", 0)
        Next
        For Each intRep In {4, 9, 12, 13}
            Revisa(intRep, davDoc, "DLG2 UNO", 0)
        Next
        ' Report type 1 of report 12 must show the balance 150.5 formatted as money.
        Revisa(12, davDoc, Format(150.5D, "#,##0.00"), 1)
        Revisa(24, davAnt, "DLG2 UNO", 0)
        Revisa(41, davCat, "9107-0001", 0)
        Assert.Empty(lstFallas)

        ' Receipt 25: the paid document's text.
        modClavePrv = "40001" : modClaveNom = "DLG2 UNO" : modClaveDoc = "D1" : modClaveNum = "01" : modClaveAbo = 100D : modImptxt = "CIEN PESOS 00/100 M.N."
        ' Receipt 25 takes its data from the modClave globals set above, so no view is passed.
        Using rep = Reporte(25, Nothing)
            Dim strTexto = String.Join("|", rep.Lineas.Select(Function(l) l.Texto))
            Assert.Contains("Proveedor:  40001  DLG2 UNO", strTexto)
            Assert.Contains("Documento:  D1 - 01", strTexto)
            Assert.Contains("(CIEN PESOS 00/100 M.N.)", strTexto)
            ' The receipt is dated today, in short-date form.
            Assert.Contains("Fecha:  " & Today.ToShortDateString, strTexto)
            rep.ImagenPagina(0).Dispose()
        End Using

        ' Report 15 (by supplier): a subtotal per supplier, the total and the balance.
        Using rep = Reporte(15, davMov)
            ' iHab assumes the aHab column comes right after aDeb.
            Dim iDeb = rep.Columnas.FindIndex(Function(c) c.Campo = "aDeb"), iHab = iDeb + 1
            ' Single requires exactly one line starting with the label.
            Dim Sumas = Function(strEti As String) rep.Lineas.Where(Function(l) l.Texto.StartsWith(strEti)).Select(Function(l) l.Celdas(iDeb) & "/" & l.Celdas(iHab)).Single()
            ' Worked totals: supplier 40001 has debits 0 + 100 = 100 and credits 250.5. Supplier
            ' 40002 has 30 and 0. The grand total is 130 and 250.5, and the balance is 250.5 − 130
            ' = 120.5.
            Assert.Equal(Format(100D, "#,##0.00") & "/" & Format(250.5D, "#,##0.00"), Sumas("Subtotal prov. 40001  (2 registros)"))
            Assert.Equal(Format(30D, "#,##0.00") & "/" & Format(0D, "#,##0.00"), Sumas("Subtotal prov. 40002  (1 registro)"))
            Assert.Equal(Format(130D, "#,##0.00") & "/" & Format(250.5D, "#,##0.00"), Sumas("Total general  (3 registros)"))
            Assert.Equal("Saldo (abonos - cargos):  " & Format(120.5D, "#,##0.00"), rep.Lineas.Last.Texto)
            ' Dates as the screens write their subtitles' dates (short date).
            Assert.Contains(rep.Lineas, Function(l) l.Celdas IsNot Nothing AndAlso l.Celdas.Contains(f1.ToShortDateString))
        End Using
    End Sub
End Class
End Namespace
