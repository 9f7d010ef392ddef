Namespace TelveNix.Pruebas
<Collection("BD")>
Public Class ManBorCdxTests
    Public Sub New(ByVal amb As AmbienteBD)
    End Sub

    ''' <summary>
    ''' Runs a count query against the Cxp database; the SQL is written inline, with no parameters.
    ''' </summary>
    Private Shared Function Contar(ByVal strSql As String) As Integer
        Return CInt(Escalar(modstrcnnBDCxp, strSql))
    End Function

    ''' <summary>Clicks Borrar and confirms; returns the messages shown.</summary>
    Private Shared Function Borrar(ByVal frm As frmCxp_ManBorCdx) As String
        ' Respuesta answers every confirmation with Yes. The text is read before the Using ends
        ' and stops collecting.
        Using msj As New Mensajes With {.Respuesta = DialogResult.Yes}
            frm.BorrarToolStripButton1.PerformClick()
            Return msj.ToString
        End Using
    End Function

    ''' <summary>
    ''' A payment is deleted and its voucher cancelled (option 6), then its document with its header
    ''' and voucher deleted (option 5); the balance follows, and each delete is logged.
    ''' </summary>
    <Fact>
    Public Sub Borrar_PagoYDocumentoConSusPolizas()
        ' Documents of 1,160 and 580 with 1,160 paid, so the balance starts at 580.
        Proveedor("20005")
        Documento("20005", "M5001", "01", 1160D, #4/10/2026#, "PC04200051")
        Pago("20005", "M5001", "01", 1160D, #4/20/2026#, "PE04200051")
        Documento("20005", "M5002", "01", 580D, #4/12/2026#, "PC04200052")
        Dim strVec As String = modVecCxp
        Try
            Using frm As New frmCxp_ManBorCdx
                frm.Show()
                frm.txtPrv.Text = "20005"
                Assert.Equal("580.00", frm.lblSal.Text)
                ' Elegir returns the messages shown on choosing a row; an empty text means the row
                ' was accepted.
                Assert.Equal("", Elegir(frm, frm.grdDoc, "M5001", "1"))
                Assert.Contains("También será cancelada la póliza contable PE04200051", Borrar(frm))
                ' With the 1,160 payment gone, the balance is 1,160 + 580 = 1,740.
                Assert.Equal("1,740.00", frm.lblSal.Text)
                ' Sets position 5 of modVecCxp to "1", as ConOpcion does. The Finally puts the
                ' saved vector back.
                modVecCxp = Left(strVec, 4) & "1" & Mid(strVec, 6)
                Assert.Equal("", Elegir(frm, frm.grdDoc, "M5001", "0"))
                Assert.Contains("También será borrada la póliza contable PC04200051", Borrar(frm))
                ' After M5001 is deleted, one document of 580 remains. Borrar is disabled because
                ' no row is chosen.
                Assert.Equal({"1", "580.00"}, {frm.lblDocs.Text, frm.lblSal.Text})
                Assert.False(frm.BorrarToolStripButton1.Enabled)
            End Using
        Finally
            modVecCxp = strVec
        End Try
        Assert.Equal(0, Contar("SELECT COUNT(*) FROM CxpCdx WHERE CxpCdx_Doc = 'M5001'"))
        Assert.Equal(0, Contar("SELECT COUNT(*) FROM CxpDoc WHERE CxpDoc_Doc = 'M5001'"))
        ' The cancelled payment voucher keeps its lines with zero amounts and the cancelled name,
        ' while the purchase voucher loses its lines and its header.
        Assert.Equal("2101-20005 0.00 0.00; " & CtaBanco & " 0.00 0.00", Lineas("PE04200051"))
        Assert.Equal("C A N C E L A D O", CStr(Escalar(modstrcnnBDCnt, "SELECT MAX(CntCdx_Nom) FROM CntCdx WHERE CntCdx_Clave = 'PE04200051'")).Trim)
        Assert.Equal("", Lineas("PC04200051"))
        Assert.Equal(0, CInt(Escalar(modstrcnnBDCnt, "SELECT COUNT(*) FROM CntPol WHERE CntPol_Clave = 'PC04200051'")))
        ' Two log records for M5001/01: the payment deletion and the document deletion.
        Assert.Equal(2, Registros("B", "M5001/01"))
    End Sub

    ''' <summary>
    ''' Deleting one installment leaves the document's other installment; a payment of a voucher
    ''' with several payments deletes them all once confirmed.
    ''' </summary>
    <Fact>
    Public Sub Borrar_UnaParcialidadYLosPagosDeUnaPoliza()
        Proveedor("20006")
        ' M6001 has two installments and no voucher; only installment 02 is deleted.
        Documento("20006", "M6001", "01", 580D, #5/10/2026#, Nothing)
        Documento("20006", "M6001", "02", 580D, #5/10/2026#, Nothing)
        Documento("20006", "M6002", "01", 116D, #5/11/2026#, "PC05200061")
        Documento("20006", "M6003", "01", 232D, #5/11/2026#, "PC05200062")
        Pago("20006", "M6002", "01", 116D, #5/12/2026#, "PE05200061")
        ' A second payment in voucher PE05200061, the voucher that already holds M6002's payment.
        Pago("20006", "M6003", "01", 232D, #5/12/2026#, "PE05200061", False)
        Using frm As New frmCxp_ManBorCdx
            frm.Show()
            frm.txtPrv.Text = "20006"
            Elegir(frm, frm.grdDoc, "M6001", "0", "02")
            Borrar(frm)
            ' Choosing M6003's payment warns that both payments of the shared voucher will go.
            ' Answering Yes accepts the row.
            Assert.Contains("borrará los 2 pagos", Elegir(frm, frm.grdDoc, "M6003", "1", respuesta:=DialogResult.Yes))
            Assert.Contains("Desea borrar los 2 pagos ?", Borrar(frm))
            ' Both payments are gone, so the balance is 580 + 116 + 232 = 928.
            Assert.Equal("928.00", frm.lblSal.Text)
        End Using
        ' The document key is supplier, document and installment joined together: 20006, M6001 and
        ' 01.
        Assert.Equal("20006M600101", CStr(Escalar(modstrcnnBDCxp, "SELECT CxpDoc_Cve FROM CxpDoc WHERE CxpDoc_Doc = 'M6001'")))
        Assert.Equal(0, Contar("SELECT COUNT(*) FROM CxpCdx WHERE CxpCdx_Prv = '20006' AND (CxpCdx_Nat = '1' OR CxpCdx_Num = '02')"))
    End Sub

    ''' <summary>
    ''' Movements of audited months, other years, Compras and Cheques-Póliza, documents with
    ''' payments and an unconfirmed multiple payment are refused and leave Borrar disabled; another
    ''' supplier's Compras document with the same number does not refuse; a filter with no rows shows
    ''' zero totals, and a click on it does nothing.
    ''' </summary>
    <Fact>
    Public Sub Elegir_RechazaAuditadoOtroAnoYOtrosModulos()
        ' Supplier 20008 holds a Compras document numbered M7000 as well, to show that it does not
        ' refuse 20007's M7000.
        Proveedor("20007") : Proveedor("20008")
        Documento("20008", "M7000", "01", 116D, #1/12/2026#, "PC01200081", "COM")
        Documento("20007", "M7000", "01", 116D, #1/12/2026#, "PC01200070")
        Documento("20007", "M7001", "01", 116D, #1/12/2026#, "PC01200071")
        Documento("20007", "M7002", "01", 116D, #1/12/2026#, "PC01200072", "COM")
        Documento("20007", "M7003", "01", 116D, #1/12/2026#, "PC01200073", "CHP")
        Pago("20007", "M7003", "01", 116D, #1/13/2026#, "PE01200071")
        Documento("20007", "M7004", "01", 116D, #3/12/2026#, "PC03200071")
        Documento("20007", "M7005", "01", 116D, #12/20/2025#, Nothing)
        Documento("20007", "M7006", "01", 116D, #1/12/2026#, "PC01200076")
        Pago("20007", "M7001", "01", 16D, #1/14/2026#, "PE01200072")
        Pago("20007", "M7006", "01", 16D, #1/14/2026#, "PE01200072", False)
        ' Month 3 is audited for this test. Both vectors are saved so the Finally can restore
        ' them.
        Dim strVec As String = Auditar(3), strVecAud As String = modVecAud
        Try
            Using frm As New frmCxp_ManBorCdx
                frm.Show()
                frm.txtPrv.Text = "20007"
                ' Each refusal first chooses the accepted M7000, so Borrar is seen going from
                ' enabled to disabled.
                Dim Rechazo = Function(doc As String, nat As String) As String
                                  Assert.Equal("", Elegir(frm, frm.grdDoc, "M7000", "0"))
                                  Assert.True(frm.BorrarToolStripButton1.Enabled)
                                  ' respuesta No declines any question, as with the
                                  ' multiple-payment warning for M7001.
                                  Dim strMsj As String = Elegir(frm, frm.grdDoc, doc, nat, respuesta:=DialogResult.No)
                                  Assert.False(frm.BorrarToolStripButton1.Enabled)
                                  Return strMsj
                              End Function
                Assert.StartsWith("Esta documento fué creado desde Compras.", Rechazo("M7002", "0"))
                Assert.StartsWith("Esta pago fué creado desde Cheques Póliza.", Rechazo("M7003", "1"))
                Assert.StartsWith("No se permite cancelar el documento M7001" & vbCr & "porque ya tiene pagos aplicados.", Rechazo("M7001", "0"))
                Assert.StartsWith("El mes 03 está auditado.", Rechazo("M7004", "0"))
                Assert.StartsWith("No se permite modificar movimientos de años diferentes.", Rechazo("M7005", "0"))
                ' The payments of M7001 and M7006 share voucher PE01200072. When the question is
                ' declined, the choice is refused.
                Assert.StartsWith("Esta póliza tiene mútiples pagos.", Rechazo("M7001", "1"))
                frm.txtNombre.Text = "NINGUNO ASI"
                Assert.Equal({"0", "0.00"}, {frm.lblDocs.Text, frm.lblSal.Text})
                ' A click on an empty grid must not throw.
                Invoca(frm, "grdDoc_Click", frm.grdDoc, EventArgs.Empty)
            End Using
        Finally
            Restaurar_auditoria(strVec, strVecAud)
            Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpCdx WHERE CxpCdx_Cve = '20007M700501'")
            Ejecutar(modstrcnnBDCxp, "DELETE FROM CxpDoc WHERE CxpDoc_Cve = '20007M700501'")
        End Try
    End Sub

    ''' <summary>After a name no supplier has (no rows) is cleared, the totals and the clicked row are those of the visible rows.</summary>
    <Fact>
    Public Sub FiltroSinFilas_AlQuitarlo_TotalesYRenglonDeLosVisibles()
        Using msj As New Mensajes, frm As New frmCxp_ManBorCdx
            ' Supplier 20902 and documents G2001 and G2002 are the rows used for the filter check.
            Filtro_sin_filas(frm, "20902", "G2001", "G2002")
        End Using
    End Sub

    ''' <summary>Each grouping prints its report of the filtered rows; the receipt prints the chosen row's amount in words.</summary>
    <Fact>
    Public Sub Imprimir_ListasYRecibo()
        Proveedor("20009")
        Documento("20009", "M9901", "01", 1160D, #2/20/2026#, "PC02200091")
        Documento("20009", "M9902", "01", 1001D, #2/22/2026#, "PC02200092")
        Using msj As New Mensajes, frm As New frmCxp_ManBorCdx
            frm.Show()
            frm.txtPrv.Text = "20009"
            Imprimir_listas(frm.cmbRep, frm.chkRep, frm.chkDes, frm.ImprimirToolStripButton, "20009", "M9901")
            Elegir(frm, frm.grdDoc, "M9902", "0")
            ' M9902 of 1,001 is the chosen row, so the receipt prints that amount in figures and
            ' in words.
            Dim strRecibo As String = Recibo(frm.chkRec, frm.ImprimirToolStripButton)
            Assert.Contains("Importe:  $ 1,001.00", strRecibo)
            Assert.Contains("(MIL UN PESOS 00/100 M.N.)", strRecibo)
            Assert.Equal("", msj.ToString)
        End Using
    End Sub
End Class
End Namespace
