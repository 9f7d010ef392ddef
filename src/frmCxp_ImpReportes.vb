Imports System.Drawing.Printing
Imports System.Globalization
Namespace TelveNix
''' <summary>
''' The report window. The caller sets modRep (the report number), modDataView (the rows, already
''' filtered and sorted) and the heading globals (modFiltros, mTit, modMsg, modAudCxp, mTipRep; for
''' receipt 25 modImptxt and the modClave* globals), then calls ShowDialog. The pages come from
''' claseReporteCxp: the preview draws them into bitmaps, so it works with no printer installed,
''' and Imprimir sends the same pages through a PrintDocument.
''' </summary>
Public Class frmCxp_ImpReportes

    Private rep As claseReporteCxp
    Private intPagina As Integer                ' 0-based page shown in the preview
    Private intPaginas As Integer
    Private sngZoom As Single = 1.0F

    Private Sub frmCxp_ImpReportes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            rep = claseReporteCxp.DesdeGlobales()
            Me.Text = "Sistema de Cuentas por Pagar - Reporte " & modRep.ToString & "  " & rep.Titulo
            intPaginas = rep.ContarPaginas(rep.AreaVista)
            intPagina = 0
            Exhibe_pagina()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Exhibe_pagina()
        If rep Is Nothing Then Exit Sub
        Dim imgAnt As Image = picPagina.Image
        picPagina.Image = rep.ImagenPagina(intPagina, sngZoom)
        If imgAnt IsNot Nothing Then imgAnt.Dispose()
        lblPagina.Text = "Página " & (intPagina + 1).ToString & " de " & intPaginas.ToString
        AnteriorToolStripButton.Enabled = intPagina > 0
        SiguienteToolStripButton.Enabled = intPagina < intPaginas - 1
    End Sub

    Private Sub AnteriorToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnteriorToolStripButton.Click
        If intPagina > 0 Then
            intPagina -= 1
            Exhibe_pagina()
        End If
    End Sub

    Private Sub SiguienteToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SiguienteToolStripButton.Click
        If intPagina < intPaginas - 1 Then
            intPagina += 1
            Exhibe_pagina()
        End If
    End Sub

    Private Sub AcercarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AcercarToolStripButton.Click
        If sngZoom < 2.0F Then
            sngZoom += 0.25F
            Exhibe_pagina()
        End If
    End Sub

    Private Sub AlejarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AlejarToolStripButton.Click
        If sngZoom > 0.5F Then
            sngZoom -= 0.25F
            Exhibe_pagina()
        End If
    End Sub

    ''' <summary>
    ''' Prints through the printer the user picks. With no printer installed (or any printing
    ''' error) the exception's message is shown and the preview stays open.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        If rep Is Nothing Then Exit Sub
        Try
            Using doc As PrintDocument = rep.CreaDocumento()
                If Not doc.PrinterSettings.IsValid Then Throw New InvalidPrinterException(doc.PrinterSettings)
                Using dlg As New PrintDialog
                    dlg.Document = doc
                    dlg.UseEXDialog = True
                    If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        Cursor.Current = Cursors.WaitCursor
                        doc.Print()
                        Cursor.Current = Cursors.Default
                    End If
                End Using
            End Using
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.Message, "Imprimir", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CerrarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CerrarToolStripButton.Click
        Me.Close()
    End Sub

    Private Sub frmCxp_ImpReportes_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If picPagina.Image IsNot Nothing Then
            picPagina.Image.Dispose()
            picPagina.Image = Nothing
        End If
        If rep IsNot Nothing Then rep.Dispose()
    End Sub

End Class

''' <summary>One column of a report: the view column, its heading, its format and its width.</summary>
Public Class ColumnaReporte
    Public Campo As String
    Public Encabezado As String
    ''' <summary>"" text, "F" date, "$" money (totalled), "%" percentage (totalled), "N" whole number.</summary>
    Public Formato As String
    ''' <summary>Width in hundredths of an inch, before the report is fitted to the page.</summary>
    Public Ancho As Single

    Public ReadOnly Property Suma As Boolean
        Get
            Return Formato = "$" OrElse Formato = "%"
        End Get
    End Property

    Public ReadOnly Property Derecha As Boolean
        Get
            Return Formato = "$" OrElse Formato = "%" OrElse Formato = "N"
        End Get
    End Property

    ''' <summary>The cell text of a value in this column's format; DBNull gives "".</summary>
    Public Function Texto(ByVal valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        Try
            Select Case Formato
                Case "F"
                    If TypeOf valor Is Date Then Return CDate(valor).ToShortDateString
                    Return valor.ToString.Trim
                Case "$"
                    Return Format(CDec(valor), "#,##0.00")
                Case "%"
                    Return Format(CDec(valor), "##0.0")
                Case "N"
                    Return Format(CDec(valor), "#,##0")
                Case Else
                    Return valor.ToString.Trim
            End Select
        Catch ex As Exception
            Return valor.ToString.Trim
        End Try
    End Function
End Class

''' <summary>What a report number prints: title, columns, grouping.</summary>
Public Class DefinicionReporte
    Public Numero As Integer
    Public Titulo As String
    Public Columnas As New List(Of ColumnaReporte)
    ''' <summary>"" none, "F" by date (aFec), "P" by supplier (aPrv, aNom), "T" by type (aTip, aDti).</summary>
    Public Grupo As String = ""
    ''' <summary>Also a subtotal per document (aCve), inside the group.</summary>
    Public SubDocumento As Boolean
    ''' <summary>After the total, "Saldo" = total aHab - total aDeb (as the movement screens show it).</summary>
    Public Saldo As Boolean
    ''' <summary>Adds the view's other Decimal/Double columns as totalled amounts (tax report 56).</summary>
    Public MasImportes As Boolean
    ''' <summary>A text document (receipt 25) instead of a table.</summary>
    Public Recibo As Boolean
End Class

Public Enum TipoLineaReporte
    Detalle
    Grupo
    Subtotal
    Total
    Texto
End Enum

''' <summary>A printed line: a row's cells, a group heading, a subtotal/total, or free text.</summary>
Public Class LineaReporte
    Public Tipo As TipoLineaReporte
    ''' <summary>Heading, subtotal label or free text.</summary>
    Public Texto As String = ""
    ''' <summary>One text per report column (Detalle, Subtotal, Total).</summary>
    Public Celdas As String()
End Class

''' <summary>
''' Builds a report's lines from a DataView and draws them page by page, apart from any form, so
''' that the lines and pages can be counted and drawn without a printer. Units are hundredths of
''' an inch: a PrintDocument page draws in them, and ImagenPagina uses 100-dpi bitmaps.
''' </summary>
Public Class claseReporteCxp
    Implements IDisposable

    ''' <summary>Letter paper (8.5 x 11 in) with half-inch margins.</summary>
    Public Const AnchoCarta As Single = 850, AltoCarta As Single = 1100, Margen As Single = 50

    Public ReadOnly Numero As Integer
    Public ReadOnly Definicion As DefinicionReporte
    Public ReadOnly Titulo As String
    ''' <summary>Heading lines under the title: modMsg, mTit or modAudCxp, then modFiltros.</summary>
    Public ReadOnly Subtitulos As New List(Of String)
    Public ReadOnly Columnas As New List(Of ColumnaReporte)
    Public ReadOnly Lineas As New List(Of LineaReporte)
    ''' <summary>True when the columns do not fit across a portrait page.</summary>
    Public ReadOnly Horizontal As Boolean
    Public Fecha As Date = Now

    Private fntTitulo, fntSub, fntEnc, fntDet, fntDetB, fntPie As Font
    Private intPagImp As Integer               ' next page while printing a PrintDocument

#Region "Tabla de reportes"
    ' Columns as "campo|encabezado|formato|ancho"; formats as in ColumnaReporte.Formato.
    ' Movements (vwCdx): ConsultarCdx, ManModCdx, ManBorCdx and MovimientosMult (15).
    Private Shared ReadOnly colMov As String() = {"aFec|Fecha|F|68", "aDoc|Documento||80", "aNum|Num||32", "aVen|Vence|F|68",
        "aPrv|Prov||42", "aNom|Nombre del proveedor||170", "aDes|Descripción||170", "aPol|Póliza||72",
        "aDeb|Cargos|$|85", "aHab|Abonos|$|85"}
    ' Documents with balance (vwDoc as frmCxp_ConsultarDocs computes it).
    Private Shared ReadOnly colDoc As String() = {"aDoc|Documento||80", "aNum|Num||32", "aFec|Fecha|F|68", "aVen|Vence|F|68",
        "aPrv|Prov||42", "aNom|Nombre del proveedor||165", "aImp|Importe|$|85", "aAbo|Pagos|$|85", "aSal|Saldo|$|85", "aDia|Días|N|35"}
    ' Report 12 with aging (mTipRep = 1): the buckets frmCxp_ConsultarDocs fills.
    Private Shared ReadOnly colDocAnt As String() = {"aDoc|Documento||80", "aNum|Num||32", "aFec|Fecha|F|68", "aVen|Vence|F|68",
        "aImp|Importe|$|85", "aAbo|Pagos|$|85", "aSal|Saldo|$|85", "aPv|Por vencer|$|75", "aV1|1 - 15 días|$|75",
        "aV2|16 - 30 días|$|75", "aV3|31 - 60 días|$|75", "aV4|61 - 90 días|$|75", "aV5|+ 90 días|$|75"}
    ' Supplier aging (tabPrv of frmCxp_ConsultarAntiguedad); here aVen is the overdue amount.
    Private Shared ReadOnly colAnt As String() = {"aPrv|Prov||42", "aNom|Nombre del proveedor||190", "aSal|Saldo final|$|85",
        "aPorVenc|Por vencer|$|80", "aVen|Vencido|$|80", "aPor|%|%|40", "a30|1 - 30 días|$|78", "a60|31 - 60 días|$|78",
        "a90|61 - 90 días|$|78", "aM90|+ 90 días|$|78"}
    ' Accounting audit (frmCxp_ConsultarAudCnt): aCnt "1" = posted in accounting.
    Private Shared ReadOnly colAud As String() = {"aFec|Fecha|F|68", "aDoc|Documento||80", "aNum|Num||32", "aPrv|Prov||42",
        "aNom|Nombre del proveedor||160", "aDes|Descripción||160", "aPol|Póliza||72", "aNat|Nat||28", "aCnt|Cnt||28",
        "aDeb|Cargos|$|85", "aHab|Abonos|$|85"}
    ' Chart of accounts (frmCxp_CatCtaDesMay, frmCxp_CatCtaDesMay2).
    Private Shared ReadOnly colCat As String() = {"aCta|Cuenta contable||160", "aNom|Descripción||420"}
    ' Taxes (vwImp): the columns frmCxp_ConsultarCdx filters on, plus the view's other amounts.
    Private Shared ReadOnly colImp As String() = {"aFec|Fecha|F|68", "aDoc|Documento||80", "aNum|Num||32", "aPrv|Prov||42",
        "aNom|Nombre del proveedor||150", "aDeb|Cargos|$|85", "aHab|Abonos|$|85"}

    ''' <summary>
    ''' The report table: number → title, columns, grouping. Nothing for a number with no entry
    ''' (the view's columns are then printed as they are).
    ''' </summary>
    Public Shared Function Definir(ByVal numero As Integer, Optional ByVal tipRep As Integer = 0) As DefinicionReporte
        Dim sinDes As String() = Array.FindAll(colMov, Function(c) Not c.StartsWith("aDes|"))
        Select Case numero
            ' Movements. Grouping from cmbRep ("Subtotal por fecha/proveedor/tipo", "Total
            ' movimientos"); chkRep ("Sub": "Subtotal por documento") adds a subtotal per
            ' document; chkDes ("Des": "No exhibir descripción") drops the description.
            Case 14 : Return Def(numero, "MOVIMIENTOS POR FECHA", colMov, "F", False, True)
            Case 17 : Return Def(numero, "MOVIMIENTOS POR FECHA CON SUBTOTAL POR DOCUMENTO", colMov, "F", True, True)
            Case 29 : Return Def(numero, "MOVIMIENTOS POR FECHA SIN DESCRIPCIÓN", sinDes, "F", False, True)
            Case 15 : Return Def(numero, "MOVIMIENTOS POR PROVEEDOR", colMov, "P", False, True)
            Case 18 : Return Def(numero, "MOVIMIENTOS POR PROVEEDOR CON SUBTOTAL POR DOCUMENTO", colMov, "P", True, True)
            Case 16 : Return Def(numero, "MOVIMIENTOS POR TIPO", colMov, "T", False, True)
            Case 19 : Return Def(numero, "MOVIMIENTOS POR TIPO CON SUBTOTAL POR DOCUMENTO", colMov, "T", True, True)
            Case 31 : Return Def(numero, "MOVIMIENTOS POR TIPO SIN DESCRIPCIÓN", sinDes, "T", False, True)
            Case 32 : Return Def(numero, "MOVIMIENTOS POR TIPO CON SUBTOTAL POR DOCUMENTO SIN DESCRIPCIÓN", sinDes, "T", True, True)
            Case 6 : Return Def(numero, "TOTAL DE MOVIMIENTOS", colMov, "", False, True)
            Case 20 : Return Def(numero, "TOTAL DE MOVIMIENTOS CON SUBTOTAL POR DOCUMENTO", colMov, "", True, True)
            Case 28 : Return Def(numero, "TOTAL DE MOVIMIENTOS SIN DESCRIPCIÓN", sinDes, "", False, True)
            Case 30 : Return Def(numero, "TOTAL DE MOVIMIENTOS CON SUBTOTAL POR DOCUMENTO SIN DESCRIPCIÓN", sinDes, "", True, True)
            ' Documents (frmCxp_ConsultarDocs); modMsg is the subtitle.
            Case 9 : Return Def(numero, "DOCUMENTOS POR FECHA", colDoc, "F", False, False)
            Case 12
                If tipRep = 1 Then Return Def(numero, "ANTIGÜEDAD DE SALDOS POR PROVEEDOR", colDocAnt, "P", False, False)
                Return Def(numero, "DOCUMENTOS POR PROVEEDOR", colDoc, "P", False, False)
            Case 13 : Return Def(numero, "DOCUMENTOS POR TIPO", colDoc, "T", False, False)
            Case 4 : Return Def(numero, "TOTAL DE DOCUMENTOS", colDoc, "", False, False)
            Case 24 : Return Def(numero, "ANTIGÜEDAD DE SALDOS", colAnt, "", False, False)
            Case 27 : Return Def(numero, "AUDITORÍA CUENTAS POR PAGAR - CONTABILIDAD", colAud, "", False, True)
            Case 41 : Return Def(numero, "CATÁLOGO DE CUENTAS CONTABLES", colCat, "", False, False)
            Case 56
                Dim d As DefinicionReporte = Def(numero, "REPORTE DE IMPUESTOS", colImp, "", False, False)
                d.MasImportes = True
                Return d
            Case 25
                Dim d As DefinicionReporte = Def(numero, "RECIBO DE PAGO", New String() {}, "", False, False)
                d.Recibo = True
                Return d
        End Select
        Return Nothing
    End Function

    Private Shared Function Def(ByVal numero As Integer, ByVal titulo As String, ByVal columnas As String(),
                                ByVal grupo As String, ByVal subDoc As Boolean, ByVal saldo As Boolean) As DefinicionReporte
        Dim d As New DefinicionReporte With {.Numero = numero, .Titulo = titulo, .Grupo = grupo, .SubDocumento = subDoc, .Saldo = saldo}
        For Each strCol As String In columnas
            Dim p As String() = strCol.Split("|"c)
            d.Columnas.Add(New ColumnaReporte With {.Campo = p(0), .Encabezado = p(1), .Formato = p(2),
                                                    .Ancho = Single.Parse(p(3), CultureInfo.InvariantCulture)})
        Next
        Return d
    End Function
#End Region

    ''' <summary>
    ''' A report of the view's rows. subtitulos are printed under the title (blank ones skipped);
    ''' recibo holds the receipt's lines for report 25.
    ''' </summary>
    Public Sub New(ByVal numero As Integer, ByVal vista As DataView, ByVal subtitulos As IEnumerable(Of String),
                   Optional ByVal tipRep As Integer = 0, Optional ByVal recibo As IEnumerable(Of String) = Nothing)
        Me.Numero = numero
        Definicion = Definir(numero, tipRep)
        If Definicion Is Nothing Then
            Titulo = "REPORTE " & numero.ToString
        Else
            Titulo = Definicion.Titulo
        End If
        If subtitulos IsNot Nothing Then
            For Each s As String In subtitulos
                If s IsNot Nothing AndAlso s.Trim <> "" Then Me.Subtitulos.Add(s.Trim)
            Next
        End If

        Dim bolRecibo As Boolean = Definicion IsNot Nothing AndAlso Definicion.Recibo
        Dim sngTam As Single = If(bolRecibo, 10.0F, 8.0F)
        fntTitulo = New Font(FontFamily.GenericSansSerif, 11.0F, FontStyle.Bold)
        fntSub = New Font(FontFamily.GenericSansSerif, 9.0F)
        fntEnc = New Font(FontFamily.GenericSansSerif, 8.0F, FontStyle.Bold)
        fntDet = New Font(FontFamily.GenericSansSerif, sngTam)
        fntDetB = New Font(FontFamily.GenericSansSerif, sngTam, FontStyle.Bold)
        fntPie = New Font(FontFamily.GenericSansSerif, 7.0F)

        If bolRecibo Then
            If recibo IsNot Nothing Then
                For Each s As String In recibo
                    For Each t As String In Partir(If(s, ""), 90)
                        Lineas.Add(New LineaReporte With {.Tipo = TipoLineaReporte.Texto, .Texto = t})
                    Next
                Next
            End If
            Exit Sub
        End If

        Arma_columnas(vista)
        Dim sngAncho As Single = 0
        For Each c As ColumnaReporte In Columnas
            sngAncho += c.Ancho
        Next
        Horizontal = sngAncho > AnchoCarta - 2 * Margen
        If vista Is Nothing OrElse vista.Count = 0 Then
            Lineas.Add(New LineaReporte With {.Tipo = TipoLineaReporte.Texto, .Texto = "No hay información para este reporte."})
        Else
            Arma_lineas(vista)
        End If
    End Sub

    ''' <summary>
    ''' The report of the globals a caller sets before frmCxp_ImpReportes.ShowDialog: modRep and
    ''' modDataView; modMsg (reports 4, 9, 12, 13), mTit (41), modAudCxp (27), mTipRep (12);
    ''' modFiltros; for receipt 25 modClavePrv, modClaveNom, modClaveDoc, modClaveNum, modClaveAbo
    ''' and modImptxt (the amount in words).
    ''' </summary>
    Public Shared Function DesdeGlobales() As claseReporteCxp
        Dim subt As New List(Of String)
        Select Case modRep
            Case 4, 9, 12, 13 : subt.Add(modMsg)
            Case 41 : subt.Add(mTit)
            Case 27 : subt.Add(modAudCxp)
        End Select
        Dim recibo As List(Of String) = Nothing
        If modRep = 25 Then
            Dim strLetra As String = If(String.IsNullOrEmpty(modImptxt), modImptexto, modImptxt)
            Dim strDoc As String = (modClaveDoc & "").Trim
            If (modClaveNum & "").Trim <> "" Then strDoc &= " - " & modClaveNum.Trim
            recibo = New List(Of String) From {
                "Fecha:  " & Today.ToShortDateString,
                "",
                "Proveedor:  " & (modClavePrv & "").Trim & "  " & (modClaveNom & "").Trim,
                "Documento:  " & strDoc,
                "Importe:  $ " & Format(modClaveAbo, "#,##0.00"),
                "",
                "Cantidad con letra:",
                "(" & (strLetra & "").Trim & ")",
                "", "", "", "",
                "__________________________________________",
                "Recibí (nombre y firma)"}
        Else
            subt.Add(modFiltros)
        End If
        Return New claseReporteCxp(modRep, modDataView, subt, mTipRep, recibo)
    End Function

    Private Sub Arma_columnas(ByVal vista As DataView)
        Dim tabla As DataTable = If(vista Is Nothing, Nothing, vista.Table)
        If Definicion IsNot Nothing Then
            For Each c As ColumnaReporte In Definicion.Columnas
                ' A column the view lacks is left out, so a narrower view still prints.
                If tabla Is Nothing OrElse tabla.Columns.Contains(c.Campo) Then Columnas.Add(c)
            Next
            If Definicion.MasImportes AndAlso tabla IsNot Nothing Then
                For Each dc As DataColumn In tabla.Columns
                    If EsImporte(dc.DataType) AndAlso Not Columnas.Exists(Function(c) String.Equals(c.Campo, dc.ColumnName, StringComparison.OrdinalIgnoreCase)) Then
                        Columnas.Add(New ColumnaReporte With {.Campo = dc.ColumnName, .Encabezado = Encabezado(dc.ColumnName), .Formato = "$", .Ancho = 80})
                    End If
                Next
            End If
        ElseIf tabla IsNot Nothing Then
            ' No entry in the table: every column of the view, as it is.
            For Each dc As DataColumn In tabla.Columns
                Dim c As New ColumnaReporte With {.Campo = dc.ColumnName, .Encabezado = dc.ColumnName, .Formato = "", .Ancho = 100}
                If dc.DataType Is GetType(Date) Then
                    c.Formato = "F" : c.Ancho = 68
                ElseIf EsImporte(dc.DataType) Then
                    c.Formato = "$" : c.Ancho = 85
                ElseIf dc.DataType Is GetType(Integer) OrElse dc.DataType Is GetType(Short) OrElse dc.DataType Is GetType(Long) OrElse dc.DataType Is GetType(Byte) Then
                    c.Formato = "N" : c.Ancho = 45
                End If
                Columnas.Add(c)
            Next
        End If
    End Sub

    Private Shared Function EsImporte(ByVal t As Type) As Boolean
        Return t Is GetType(Decimal) OrElse t Is GetType(Double) OrElse t Is GetType(Single)
    End Function

    ''' <summary>"aIvaRet" → "IvaRet": the view's alias without its "a" prefix.</summary>
    Private Shared Function Encabezado(ByVal campo As String) As String
        If campo.Length > 1 AndAlso campo.StartsWith("a") AndAlso Char.IsUpper(campo(1)) Then Return campo.Substring(1)
        Return campo
    End Function

    Private Sub Arma_lineas(ByVal vista As DataView)
        Dim intCols As Integer = Columnas.Count
        Dim decTot(intCols - 1), decGpo(intCols - 1), decDoc(intCols - 1) As Decimal
        Dim strGrupo As String = Definicion?.Grupo
        If strGrupo Is Nothing Then strGrupo = ""
        Dim tabla As DataTable = vista.Table
        Select Case strGrupo
            Case "F" : If Not tabla.Columns.Contains("aFec") Then strGrupo = ""
            Case "P" : If Not tabla.Columns.Contains("aPrv") Then strGrupo = ""
            Case "T" : If Not tabla.Columns.Contains("aTip") Then strGrupo = ""
        End Select
        Dim bolDoc As Boolean = Definicion IsNot Nothing AndAlso Definicion.SubDocumento AndAlso
                                (tabla.Columns.Contains("aCve") OrElse tabla.Columns.Contains("aDoc"))
        Dim strCampoDoc As String = If(tabla.Columns.Contains("aCve"), "aCve", "aDoc")

        Dim strGpoAnt As String = Nothing, strEtiGpo As String = "", strCorGpo As String = ""
        Dim strDocAnt As String = Nothing, strEtiDoc As String = ""
        Dim intRegGpo, intRegDoc As Integer

        For Each drv As DataRowView In vista
            Dim strGpo As String = ""
            If strGrupo <> "" Then
                strGpo = ClaveGrupo(drv, strGrupo)
                If strGpoAnt Is Nothing OrElse strGpo <> strGpoAnt Then
                    If strGpoAnt IsNot Nothing Then
                        If bolDoc Then Cierra(decDoc, "Subtotal doc. " & strEtiDoc, intRegDoc, TipoLineaReporte.Subtotal)
                        Cierra(decGpo, "Subtotal " & strCorGpo, intRegGpo, TipoLineaReporte.Subtotal)
                        strDocAnt = Nothing
                    End If
                    strEtiGpo = EtiquetaGrupo(drv, strGrupo)
                    strCorGpo = EtiquetaCorta(drv, strGrupo)
                    Lineas.Add(New LineaReporte With {.Tipo = TipoLineaReporte.Grupo, .Texto = strEtiGpo})
                    strGpoAnt = strGpo
                    intRegGpo = 0
                End If
            End If
            If bolDoc Then
                Dim strDoc As String = Valor(drv, strCampoDoc)
                If strDocAnt Is Nothing OrElse strDoc <> strDocAnt Then
                    If strDocAnt IsNot Nothing Then Cierra(decDoc, "Subtotal doc. " & strEtiDoc, intRegDoc, TipoLineaReporte.Subtotal)
                    strEtiDoc = Valor(drv, "aDoc")
                    If Valor(drv, "aNum") <> "" Then strEtiDoc &= "-" & Valor(drv, "aNum")
                    strDocAnt = strDoc
                    intRegDoc = 0
                End If
            End If

            Dim celdas(intCols - 1) As String
            For i As Integer = 0 To intCols - 1
                Dim c As ColumnaReporte = Columnas(i)
                Dim v As Object = drv(c.Campo)
                celdas(i) = c.Texto(v)
                If c.Suma AndAlso Not IsDBNull(v) Then
                    Dim d As Decimal = 0
                    Try
                        d = CDec(v)
                    Catch ex As Exception
                    End Try
                    decTot(i) += d : decGpo(i) += d : decDoc(i) += d
                End If
            Next
            Lineas.Add(New LineaReporte With {.Tipo = TipoLineaReporte.Detalle, .Celdas = celdas})
            intRegGpo += 1 : intRegDoc += 1
        Next
        If bolDoc AndAlso strDocAnt IsNot Nothing Then Cierra(decDoc, "Subtotal doc. " & strEtiDoc, intRegDoc, TipoLineaReporte.Subtotal)
        If strGpoAnt IsNot Nothing Then Cierra(decGpo, "Subtotal " & strCorGpo, intRegGpo, TipoLineaReporte.Subtotal)
        ' The balance is taken before Cierra zeroes the totals.
        Dim strSaldo As String = Nothing
        If Definicion IsNot Nothing AndAlso Definicion.Saldo Then
            Dim iDeb As Integer = Columnas.FindIndex(Function(c) c.Campo = "aDeb")
            Dim iHab As Integer = Columnas.FindIndex(Function(c) c.Campo = "aHab")
            If iDeb >= 0 AndAlso iHab >= 0 Then strSaldo = "Saldo (abonos - cargos):  " & Format(decTot(iHab) - decTot(iDeb), "#,##0.00")
        End If
        Cierra(decTot, "Total general", vista.Count, TipoLineaReporte.Total)
        If strSaldo IsNot Nothing Then Lineas.Add(New LineaReporte With {.Tipo = TipoLineaReporte.Texto, .Texto = strSaldo})
    End Sub

    ''' <summary>Adds a subtotal/total line with the sums, then zeroes them.</summary>
    Private Sub Cierra(ByVal sumas As Decimal(), ByVal etiqueta As String, ByVal registros As Integer, ByVal tipo As TipoLineaReporte)
        Dim celdas(Columnas.Count - 1) As String
        For i As Integer = 0 To Columnas.Count - 1
            celdas(i) = If(Columnas(i).Suma, Columnas(i).Texto(sumas(i)), "")
            sumas(i) = 0
        Next
        Dim strReg As String = "  (" & registros.ToString & If(registros = 1, " registro)", " registros)")
        Lineas.Add(New LineaReporte With {.Tipo = tipo, .Texto = etiqueta.Trim & strReg, .Celdas = celdas})
    End Sub

    Private Shared Function Valor(ByVal drv As DataRowView, ByVal campo As String) As String
        If Not drv.Row.Table.Columns.Contains(campo) Then Return ""
        Dim v As Object = drv(campo)
        If IsDBNull(v) OrElse v Is Nothing Then Return ""
        Return v.ToString.Trim
    End Function

    Private Shared Function ClaveGrupo(ByVal drv As DataRowView, ByVal grupo As String) As String
        Select Case grupo
            Case "F"
                Dim v As Object = drv("aFec")
                If TypeOf v Is Date Then Return CDate(v).ToString("yyyyMMdd", CultureInfo.InvariantCulture)
                Return Valor(drv, "aFec")
            Case "P" : Return Valor(drv, "aPrv")
            Case "T" : Return Valor(drv, "aTip")
        End Select
        Return ""
    End Function

    Private Shared Function EtiquetaGrupo(ByVal drv As DataRowView, ByVal grupo As String) As String
        Select Case grupo
            Case "F"
                Dim v As Object = drv("aFec")
                If TypeOf v Is Date Then Return "Fecha " & CDate(v).ToShortDateString
                Return "Fecha " & Valor(drv, "aFec")
            Case "P" : Return "Proveedor " & Valor(drv, "aPrv") & "  " & Valor(drv, "aNom")
            Case "T" : Return "Tipo " & Valor(drv, "aTip") & "  " & Valor(drv, "aDti")
        End Select
        Return ""
    End Function

    ''' <summary>The group in a subtotal's label, short enough for the room left of the amounts.</summary>
    Private Shared Function EtiquetaCorta(ByVal drv As DataRowView, ByVal grupo As String) As String
        Select Case grupo
            Case "F" : Return EtiquetaGrupo(drv, grupo).Substring(6)
            Case "P" : Return "prov. " & Valor(drv, "aPrv")
            Case "T" : Return "tipo " & Valor(drv, "aTip")
        End Select
        Return ""
    End Function

    ''' <summary>Splits a text into pieces of at most n characters, at spaces where possible.</summary>
    Private Shared Function Partir(ByVal texto As String, ByVal n As Integer) As List(Of String)
        Dim res As New List(Of String)
        Dim resto As String = texto
        Do While resto.Length > n
            Dim corte As Integer = resto.LastIndexOf(" "c, n)
            If corte <= 0 Then corte = n
            res.Add(resto.Substring(0, corte).TrimEnd)
            resto = resto.Substring(corte).TrimStart
        Loop
        res.Add(resto)
        Return res
    End Function

#Region "Páginas"
    ''' <summary>The printable area of the preview: letter paper, turned when Horizontal.</summary>
    Public ReadOnly Property AreaVista As RectangleF
        Get
            If Horizontal Then Return New RectangleF(Margen, Margen, AltoCarta - 2 * Margen, AnchoCarta - 2 * Margen)
            Return New RectangleF(Margen, Margen, AnchoCarta - 2 * Margen, AltoCarta - 2 * Margen)
        End Get
    End Property

    Private ReadOnly Property AltoLinea As Single
        Get
            Return fntDet.GetHeight(100.0F) + 1.0F
        End Get
    End Property

    Private ReadOnly Property AltoEncabezado As Single
        Get
            Dim h As Single = fntPie.GetHeight(100.0F) + 4 + fntTitulo.GetHeight(100.0F) + 4
            h += Subtitulos.Count * (fntSub.GetHeight(100.0F) + 2)
            h += 8
            If Columnas.Count > 0 Then h += fntEnc.GetHeight(100.0F) + 6
            Return h
        End Get
    End Property

    ''' <summary>Lines that fit on one page of the given area (at least 1).</summary>
    Public Function LineasPorPagina(ByVal area As RectangleF) As Integer
        Return Math.Max(1, CInt(Math.Floor((area.Height - AltoEncabezado) / AltoLinea)))
    End Function

    ''' <summary>Pages the report takes on the given area (at least 1).</summary>
    Public Function ContarPaginas(ByVal area As RectangleF) As Integer
        Dim n As Integer = LineasPorPagina(area)
        Return Math.Max(1, CInt(Math.Ceiling(Lineas.Count / n)))
    End Function

    ''' <summary>
    ''' Draws page pagina (0-based) in area, in hundredths of an inch. Returns True while more
    ''' pages follow.
    ''' </summary>
    Public Function DibujaPagina(ByVal g As Graphics, ByVal area As RectangleF, ByVal pagina As Integer) As Boolean
        Dim intPorPag As Integer = LineasPorPagina(area)
        Dim intPags As Integer = ContarPaginas(area)
        Dim y As Single = area.Top
        Dim sfIzq As New StringFormat(StringFormatFlags.NoWrap) With {.Trimming = StringTrimming.EllipsisCharacter}
        Dim sfCen As New StringFormat(sfIzq) With {.Alignment = StringAlignment.Center}
        Dim sfDer As New StringFormat(sfIzq) With {.Alignment = StringAlignment.Far}
        Try
            ' Heading: system, date and page; title; subtitles; column headings.
            Dim h As Single = fntPie.GetHeight(100.0F)
            g.DrawString("Sistema de Cuentas por Pagar", fntPie, Brushes.Black, New RectangleF(area.Left, y, area.Width / 2, h), sfIzq)
            g.DrawString(Fecha.ToShortDateString & " " & Fecha.ToString("HH:mm") & "     Página " & (pagina + 1).ToString & " de " & intPags.ToString,
                         fntPie, Brushes.Black, New RectangleF(area.Left + area.Width / 2, y, area.Width / 2, h), sfDer)
            y += h + 4
            h = fntTitulo.GetHeight(100.0F)
            g.DrawString(Titulo, fntTitulo, Brushes.Black, New RectangleF(area.Left, y, area.Width, h), sfCen)
            y += h + 4
            h = fntSub.GetHeight(100.0F)
            For Each s As String In Subtitulos
                g.DrawString(s, fntSub, Brushes.Black, New RectangleF(area.Left, y, area.Width, h), sfCen)
                y += h + 2
            Next
            y += 8
            Dim xs As Single() = PosicionesX(area)
            If Columnas.Count > 0 Then
                h = fntEnc.GetHeight(100.0F)
                For i As Integer = 0 To Columnas.Count - 1
                    g.DrawString(Columnas(i).Encabezado, fntEnc, Brushes.Black, Celda(xs, i, y, h),
                                 If(Columnas(i).Derecha, sfDer, sfIzq))
                Next
                y += h + 2
                g.DrawLine(Pens.Black, area.Left, y, area.Right, y)
                y += 4
            End If

            ' Lines of this page.
            Dim hl As Single = AltoLinea
            Dim intIni As Integer = pagina * intPorPag
            Dim intFin As Integer = Math.Min(Lineas.Count, intIni + intPorPag) - 1
            For k As Integer = intIni To intFin
                Dim l As LineaReporte = Lineas(k)
                Select Case l.Tipo
                    Case TipoLineaReporte.Detalle
                        For i As Integer = 0 To Columnas.Count - 1
                            g.DrawString(l.Celdas(i), fntDet, Brushes.Black, Celda(xs, i, y, hl), If(Columnas(i).Derecha, sfDer, sfIzq))
                        Next
                    Case TipoLineaReporte.Grupo
                        g.DrawString(l.Texto, fntDetB, Brushes.Black, New RectangleF(area.Left, y, area.Width, hl), sfIzq)
                    Case TipoLineaReporte.Subtotal, TipoLineaReporte.Total
                        If l.Tipo = TipoLineaReporte.Total Then g.DrawLine(Pens.Black, area.Left, y, area.Right, y)
                        ' The label takes the room left of the first totalled column.
                        Dim iPrim As Integer = Columnas.FindIndex(Function(c) c.Suma)
                        Dim xFin As Single = If(iPrim > 0, xs(iPrim), area.Right)
                        g.DrawString(l.Texto, fntDetB, Brushes.Black, New RectangleF(area.Left, y, xFin - area.Left, hl), sfIzq)
                        For i As Integer = 0 To Columnas.Count - 1
                            If l.Celdas(i) <> "" Then g.DrawString(l.Celdas(i), fntDetB, Brushes.Black, Celda(xs, i, y, hl), sfDer)
                        Next
                    Case TipoLineaReporte.Texto
                        g.DrawString(l.Texto, fntDet, Brushes.Black, New RectangleF(area.Left, y, area.Width, hl), sfIzq)
                End Select
                y += hl
            Next
        Finally
            sfIzq.Dispose() : sfCen.Dispose() : sfDer.Dispose()
        End Try
        Return pagina < intPags - 1
    End Function

    ''' <summary>
    ''' Left edge of each column (plus the right edge). Wider than the area: every width is scaled
    ''' down. Narrower: the room left goes to the wide text columns (names, descriptions).
    ''' </summary>
    Private Function PosicionesX(ByVal area As RectangleF) As Single()
        Dim xs(Columnas.Count) As Single
        Dim sngTot As Single = 0, sngTexto As Single = 0
        For Each c As ColumnaReporte In Columnas
            sngTot += c.Ancho
            If EsTextoAncho(c) Then sngTexto += c.Ancho
        Next
        Dim f As Single = If(sngTot > area.Width AndAlso sngTot > 0, area.Width / sngTot, 1.0F)
        Dim fTexto As Single = If(sngTot < area.Width AndAlso sngTexto > 0, 1.0F + (area.Width - sngTot) / sngTexto, f)
        xs(0) = area.Left
        For i As Integer = 0 To Columnas.Count - 1
            xs(i + 1) = xs(i) + Columnas(i).Ancho * If(EsTextoAncho(Columnas(i)), fTexto, f)
        Next
        Return xs
    End Function

    Private Shared Function EsTextoAncho(ByVal c As ColumnaReporte) As Boolean
        Return c.Formato = "" AndAlso c.Ancho >= 150
    End Function

    Private Shared Function Celda(ByVal xs As Single(), ByVal i As Integer, ByVal y As Single, ByVal h As Single) As RectangleF
        ' A small gap on the right keeps neighbouring cells apart.
        Return New RectangleF(xs(i), y, Math.Max(1.0F, xs(i + 1) - xs(i) - 4), h)
    End Function

    ''' <summary>Page pagina (0-based) as a bitmap of letter paper at 100 dpi times zoom.</summary>
    Public Function ImagenPagina(ByVal pagina As Integer, Optional ByVal zoom As Single = 1.0F) As Bitmap
        Dim w As Single = If(Horizontal, AltoCarta, AnchoCarta)
        Dim h As Single = If(Horizontal, AnchoCarta, AltoCarta)
        Dim bmp As New Bitmap(CInt(w * zoom), CInt(h * zoom))
        bmp.SetResolution(100.0F, 100.0F)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            g.ScaleTransform(zoom, zoom)
            DibujaPagina(g, AreaVista, pagina)
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' A PrintDocument that prints the report: letter paper, half-inch margins, turned when
    ''' Horizontal. Printing it needs a printer.
    ''' </summary>
    Public Function CreaDocumento() As PrintDocument
        Dim doc As New PrintDocument
        doc.DocumentName = Titulo
        AddHandler doc.BeginPrint, Sub(s, e) intPagImp = 0
        AddHandler doc.QueryPageSettings,
            Sub(s, e)
                e.PageSettings.Landscape = Horizontal
                e.PageSettings.Margins = New Margins(CInt(Margen), CInt(Margen), CInt(Margen), CInt(Margen))
            End Sub
        AddHandler doc.PrintPage,
            Sub(s, e)
                e.HasMorePages = DibujaPagina(e.Graphics, e.MarginBounds, intPagImp)
                intPagImp += 1
            End Sub
        Return doc
    End Function
#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Font In New Font() {fntTitulo, fntSub, fntEnc, fntDet, fntDetB, fntPie}
            If f IsNot Nothing Then f.Dispose()
        Next
    End Sub
End Class
End Namespace
