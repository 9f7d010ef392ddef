Namespace TelveNix.Pruebas
<Collection("BD")>
Public Class ManBorDocPagTests
    Public Sub New(ByVal amb As AmbienteBD)
    End Sub

    ''' <summary>
    ''' Iniciar deletes the fully paid documents (installments) dated in the range, with their
    ''' movements; partly paid installments, one without a due date, and documents outside the
    ''' range stay; a second run finds nothing more. The run is logged.
    ''' </summary>
    <Fact>
    Public Sub Iniciar_BorraLosPagadosDelRango()
        ' A day, and the next, on which no other test has documents: the process deletes every paid one.
        Dim datDia As Date = #11/28/2026#
        While CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpDoc WHERE CxpDoc_Fec >= @p0 AND CxpDoc_Fec < @p1", datDia, datDia.AddDays(2))) > 0
            datDia = datDia.AddDays(-2)
        End While
        Proveedor("20010")
        Documento("20010", "M1101", "01", 100D, datDia, Nothing)
        Pago("20010", "M1101", "01", 100D, datDia, Nothing, False)
        ' An unpaid installment with no due date, read right after a paid one.
        Ejecutar(modstrcnnBDCxp, "INSERT INTO CxpDoc VALUES (@p0, 'M1101', '02', '20010', 'PROVEEDOR 20010', 100, 0, @p1, NULL, 1, 'M01', NULL, 'CXP')", "20010M110102", datDia)
        Documento("20010", "M1102", "01", 100D, datDia, Nothing)
        Pago("20010", "M1102", "01", 40D, datDia, Nothing, False)
        For Each num As String In {"01", "02", "03"}
            Documento("20010", "M1103", num, 100D, datDia, Nothing)
        Next
        Pago("20010", "M1103", "01", 100D, datDia, Nothing, False)
        Documento("20010", "M1104", "01", 100D, datDia.AddDays(1), Nothing)
        Pago("20010", "M1104", "01", 100D, datDia.AddDays(1), Nothing, False)
        Dim intLog As Integer = Registros("P")
        Using msj As New Mensajes With {.Respuesta = DialogResult.Yes}, frm As New frmCxp_ManBorDocPag
            frm.Show()
            frm.dtpFecha1.Value = datDia
            frm.dtpFecha2.Value = datDia
            frm.IniciarToolStripButton.PerformClick()
            Assert.EndsWith("Fueron borrados 2 documentos.", msj.ToString)
            frm.IniciarToolStripButton.PerformClick()
            Assert.StartsWith("No se localizó ningún decumento pagado,", msj.Textos.Last)
        End Using
        Assert.Equal("M110102 M110201 M110302 M110303 M110401", String.Join(" ", Tabla(modstrcnnBDCxp, "SELECT CxpDoc_Doc + CxpDoc_Num FROM CxpDoc WHERE CxpDoc_Prv = '20010' ORDER BY CxpDoc_Cve").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))))
        Assert.Equal(0, CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpCdx WHERE CxpCdx_Cve IN ('20010M110101', '20010M110301')")))
        Assert.Equal(6, CInt(Escalar(modstrcnnBDCxp, "SELECT COUNT(*) FROM CxpCdx WHERE CxpCdx_Prv = '20010'")))
        Assert.Equal(intLog + 2, Registros("P"))
    End Sub
End Class
End Namespace
