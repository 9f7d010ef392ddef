Imports System.Reflection
Namespace TelveNix.Pruebas
''' <summary>
''' Base of the query and catalog screens' tests: their data, written once as frmCxp_Movimientos
''' writes it, and the helpers that drive those screens. Suppliers 10001-10003 ("QPRV ..."),
''' documents Q..., dates relative to today. Balances: ALFA 1,500 - 400 = 1,100 (600 due 40 days, 500 not due); BETA
''' 2,300 - 2,000 = 300 (due 15 days; Q2000001 paid in two payments); GAMA 900 (800 due 65 days,
''' 100 due 95 days). None of their movements falls from day -50 to day -25.
''' </summary>
Public MustInherit Class Consultas
    Protected Shared ReadOnly Prvs As String() = {"10001", "10002", "10003"}
    Private Shared ReadOnly Noms As String() = {"QPRV ALFA", "QPRV BETA", "QPRV GAMA"}
    Private Shared bolListo As Boolean

    Protected Sub New()
        Preparar()
    End Sub

    Protected Shared Function F(intDias As Integer) As Date
        Return Today.AddDays(intDias)
    End Function

    Private Shared Sub Preparar()
        If bolListo Then Exit Sub
        bolListo = True
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeCiu VALUES (@p0, @p1, @p2)", "Q1000", "QCIUDAD", "QESTADO")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeGpo VALUES (@p0, @p1)", "Q01", "QGRUPO UNO")
        Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeSel VALUES (@p0, @p1)", "998", "QSELECCION")
        For i As Integer = 0 To 2
            ' Groups Q01, Q02, Q01; only GAMA is in selection 998.
            Ejecutar(modstrcnnBDOpe, "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Ciu, OpePrv_Gpo, OpePrv_Sel, OpePrv_Dia, OpePrv_Cre) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                     Prvs(i), Noms(i), "Q1000", If(i = 1, "Q02", "Q01"), StrDup(997, "0") & If(i = 2, "10", "00"), 30, 10000D)
        Next
        For Each t As String() In {({"Q01", "QCOMPRA", "1"}), ({"Q02", "QPAGO", "0"})}
            Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpTip (CxpTip_Tip, CxpTip_Des, CxpTip_Nat) VALUES (@p0, @p1, @p2)", t(0), t(1), t(2))
        Next
        ' Supplier, document, amount, date, due date (days from today).
        For Each d As Object() In {({1, "Q1000001", 1000, -70, -40}), ({1, "Q1000002", 500, -10, 20}), ({2, "Q2000001", 2000, -75, -5}),
                                   ({2, "Q2000002", 300, -55, -15}), ({3, "Q3000001", 800, -72, -65}), ({3, "Q3000002", 100, -100, -95})}
            Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpDoc VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12)",
                     Prvs(d(0) - 1) & d(1) & "01", d(1), "01", Prvs(d(0) - 1), Noms(d(0) - 1), CDec(d(2)), 10000D, F(d(3)), F(d(4)), 1D, "Q01", "QPC0000001", "CXP")
            Cdx(d(0), d(1), "0", 0, d(2), d(3), d(4), "Q01", "QPC0000001")
        Next
        ' A document without an amount, of a supplier outside the catalog.
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpDoc VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12)",
                 "10004Q400000101", "Q4000001", "01", "10004", "NULO 10004", Nothing, 0D, F(-40), F(-40), 1D, "Q01", "", "CXP")
        ' Payments; voucher QPE0000001 (the 400 one) is missing from accounting.
        Cdx(1, "Q1000001", "1", 400, 0, -20, -40, "Q02", "QPE0000001")
        Cdx(2, "Q2000001", "1", 1200, 0, -8, -5, "Q02", "QPE0000002")
        Cdx(2, "Q2000001", "1", 800, 0, -6, -5, "Q02", "QPE0000002")
        For Each strPol As String In {"QPC0000001", "QPE0000002"}
            Ejecutar(modstrcnnBDCnt, "INSERT INTO CntPol (CntPol_Clave, CntPol_Tipo, CntPol_Fec) VALUES (@p0, @p1, @p2)", strPol, Mid(strPol, 2, 2), F(-8))
        Next
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpImp VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", "10001Q100000101",
                 Escalar(modstrcnnBDCxp, "SELECT CxpCdx_Con FROM CxpCdx WHERE CxpCdx_Pol = @p0", "QPE0000001"), 344.83D, 55.17D, 0D, 400D)
        ' Catalogs: departments 9xx, locations 091-097 (typed 041-047), accounts 900... with the
        ' expense flag at position 100 ("9002-0001" also assigned to location 045).
        For Each d As String() In {({"902", "DOS"}), ({"903", "TRES"}), ({"905", "CINCO"}), ({"911", "ONCE"}), ({"913", "TRECE"}), ({"914", "CATORCE"})}
            Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpDep VALUES (@p0, @p1)", CInt(d(0)), "QDEP " & d(1))
        Next
        For Each d As String() In {({"905", "9002-0001"}), ({"911", "9002-0001"}), ({"914", "9002-0001"}), ({"914", "9003-0001"})}
            Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpDepCta VALUES (@p0, @p1, @p2)", CInt(d(0)), d(1), "QCTA " & d(1))
        Next
        For intLoc As Integer = 91 To 97
            If intLoc <> 92 Then Ejecutar(modstrcnnBDCnt, "INSERT INTO CntCec VALUES (@p0, @p1)", Format(intLoc, "000"), "QLOC " & (intLoc - 50).ToString)
        Next
        Dim strNo As String = StrDup(100, "0"), strGto As String = StrDup(99, "0") & "1"
        For Each c As String() In {({"9001", "QCTA MAYOR", strGto}), ({"9001-0001", "QCTA SUB UNO", strNo}), ({"9001-0001-0001", "QCTA SUB DOS", strNo}),
                                  ({"9001-0001-0001-0001", "QCTA ULTIMA", strNo}), ({"9002-0001", "QCTA GASTO", StrDup(94, "0") & "1" & Mid(strGto, 96)}), ({"9003-0001", "QCTA LIBRE", strNo})}
            Ejecutar(modstrcnnBDCnt, "INSERT INTO CntCat (CntCat_Clave, CntCat_Nombre, CntCat_Cen) VALUES (@p0, @p1, @p2)", c(0), c(1), c(2))
        Next
    End Sub

    Private Shared Sub Cdx(intPrv As Integer, strDoc As String, strNat As String, decDeb As Decimal, decHab As Decimal, intFec As Integer, intVen As Integer, strTip As String, strPol As String)
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpCdx VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14)",
                 Prvs(intPrv - 1) & strDoc & "01", strDoc, "01", Prvs(intPrv - 1), Noms(intPrv - 1), strNat, decDeb, decHab, F(intFec), F(intVen), "MOV " & strDoc, 1D, strTip, strPol, "01")
    End Sub

    Protected Shared Function Mios(dav As DataView) As List(Of DataRowView)
        Return dav.Cast(Of DataRowView).Where(Function(r) Prvs.Contains(r!aPrv.ToString.Trim)).ToList()
    End Function

    ' Column strCol of the test suppliers' rows, sorted.
    Protected Shared Function Col(dav As DataView, Optional strCol As String = "aDoc") As String()
        Return Mios(dav).Select(Function(r) r(strCol).ToString.Trim).OrderBy(Function(s) s).ToArray()
    End Function

    ' A form's Private field: the view of its grid (the grid lets go of an empty one).
    Protected Shared Function Campo(frm As Object, Optional strCampo As String = "davDoc") As Object
        Return frm.GetType().GetField(strCampo, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
    End Function

    ' Makes current the row of grd (showing the form's view strVista) where strCol = valor.
    Protected Shared Sub Fila(frm As Form, grd As DataGrid, strVista As String, strCol As String, valor As Object)
        Dim dav As DataView = Campo(frm, strVista)
        grd.CurrentRowIndex = Enumerable.Range(0, dav.Count).First(Function(i) dav(i)(strCol).ToString.Trim = valor)
    End Sub

    Protected Shared Function Abrir(Of T As {Form, New})() As T
        Dim frm As New T
        frm.Show()
        Return frm
    End Function

    ' The test accounts (900...) in a chart of accounts screen's view, sorted.
    Protected Shared Function Cuentas(frm As Form) As String()
        Return CType(Campo(frm, "davCuenta"), DataView).Cast(Of DataRowView).Select(Function(r) r!aCta.ToString.Trim).Where(Function(c) c.StartsWith("900")).OrderBy(Function(c) c).ToArray()
    End Function

    Protected Shared Function Textos(ParamArray lbls() As Label) As String()
        Return lbls.Select(Function(l) l.Text).ToArray()
    End Function

    ' Prints through accion: the lines of the report frmCxp_ImpReportes renders from the globals.
    Protected Shared Function Imprimir(accion As Action) As List(Of String)
        Assert.Equal("frmCxp_ImpReportes", EnDialogo(accion, Sub(d) d.Close()))
        Using rep As claseReporteCxp = claseReporteCxp.DesdeGlobales()
            Return rep.Lineas.Select(Function(l) (l.Texto & " " & String.Join(" ", If(l.Celdas, {}))).Trim).ToList()
        End Using
    End Function

    ' Runs prueba with modVecCxp position intPos set to strValor.
    Protected Shared Sub ConOpcion(intPos As Integer, strValor As String, prueba As Action)
        Dim strVec As String = modVecCxp
        Try
            Mid(modVecCxp, intPos, 1) = strValor
            prueba()
        Finally
            modVecCxp = strVec
        End Try
    End Sub
End Class
End Namespace
