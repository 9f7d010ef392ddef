Imports System.Globalization
Imports System.IO
Imports System.Xml
Namespace TelveNix
''' <summary>
''' Lookup of the supplier's fiscal invoices (CFDI): the XML files waiting in the purchases CFDI
''' folder (&lt;drive&gt;\SierraDocs\FE\Compras\Cfd\&lt;modAno&gt;, the folder
''' frmCxp_Movimientos moves a registered file out of, into its Xml subfolder). The list shows
''' only the invoices issued by the RFC in mRfcBenef (the supplier the caller has read) while
''' chkRfc is ticked. A pick sets mUuid, mdecTot, mRfc (the issuer's RFC) and mFile (the file
''' name) and closes; closing without a pick leaves mUuid = "" and the other three as they were.
''' </summary>
Public Class frmCxp_ConsultarFolFis

    Private davCfdi As DataView
    Private strRfcPrv As String = ""

    Private Sub frmCxp_ConsultarFolFis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The callers copy mUuid into txtUuid when it is not empty, and neither clears it first.
        mUuid = ""
        strRfcPrv = NormalizaRfc(mRfcBenef)
        If strRfcPrv <> "" Then
            chkRfc.Text = "Sólo del RFC del proveedor: " & (mRfcBenef & "").Trim
            chkRfc.Checked = True
        Else
            chkRfc.Checked = False
            chkRfc.Enabled = False
        End If
        Carga_comprobantes()
        If grdCfdi.Enabled Then Me.ActiveControl = grdCfdi
    End Sub

    Private Sub Carga_comprobantes()
        Dim strCarpeta As String = Carpeta()
        Dim datCfdi As DataTable = LeerCarpeta(strCarpeta)
        If Directory.Exists(RutaLocal(strCarpeta)) Then
            lblCarpeta.Text = "Carpeta: " & strCarpeta
        Else
            lblCarpeta.Text = "No existe la carpeta de comprobantes: " & strCarpeta
        End If
        davCfdi = New DataView(datCfdi)
        davCfdi.Sort = "aFec DESC, aArc"
        Filtra()
        grdCfdi.DataSource = davCfdi
    End Sub

    Private Sub Filtra()
        If davCfdi Is Nothing Then Exit Sub
        If chkRfc.Checked AndAlso strRfcPrv <> "" Then
            davCfdi.RowFilter = "aRfcN = '" & strRfcPrv.Replace("'", "''") & "'"
        Else
            davCfdi.RowFilter = ""
        End If
        lblTot.Text = davCfdi.Count.ToString & If(davCfdi.Count = 1, " comprobante", " comprobantes")
        InsertarToolStripButton.Enabled = davCfdi.Count > 0
        ' Mono's DataGrid fails when it takes the focus with no rows, so an empty list is disabled.
        grdCfdi.Enabled = davCfdi.Count > 0
    End Sub

    ''' <summary>Hands the current row to the caller and closes.</summary>
    Private Sub Asigna_campos()
        If davCfdi Is Nothing OrElse davCfdi.Count = 0 Then Exit Sub
        Dim intRen As Integer = grdCfdi.CurrentRowIndex
        If intRen < 0 OrElse intRen >= davCfdi.Count Then Exit Sub
        Dim drv As DataRowView = davCfdi(intRen)
        mUuid = CStr(drv("aUuid"))
        mdecTot = If(IsDBNull(drv("aTot")), 0D, CDec(drv("aTot")))
        mRfc = CStr(drv("aRfc"))
        mFile = CStr(drv("aArc"))
        Me.Close()
    End Sub

    Private Sub grdCfdi_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCfdi.DoubleClick
        Asigna_campos()
    End Sub

    Private Sub frmCxp_ConsultarFolFis_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Return AndAlso grdCfdi.Focused Then
            e.Handled = True
            Asigna_campos()
        ElseIf e.KeyCode = Keys.Escape Then
            e.Handled = True
            Me.Close()
        End If
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Asigna_campos()
    End Sub

    Private Sub ActualizarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActualizarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Carga_comprobantes()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CerrarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CerrarToolStripButton.Click
        Me.Close()
    End Sub

    Private Sub chkRfc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRfc.CheckedChanged
        Filtra()
    End Sub

#Region "Lectura de los CFDI"
    ''' <summary>
    ''' The folder of CFDI XML files, the one frmCxp_Movimientos builds (its strPathCfdCom): the current drive, or the server's C share
    ''' when modCnx = 1, then \SierraDocs\FE\Compras\Cfd\&lt;modAno&gt;.
    ''' </summary>
    Public Shared Function Carpeta() As String
        If modCnx = 1 Then Return "\\" & modNomSvrSql & "\c\SierraDocs\FE\Compras\Cfd\" & modAno
        Return Mid(CurDir(), 1, 2) & "\SierraDocs\FE\Compras\Cfd\" & modAno
    End Function

    ''' <summary>A Windows-style path as this system takes it ("\" becomes "/" on Mono/Linux).</summary>
    Private Shared Function RutaLocal(ByVal ruta As String) As String
        If Path.DirectorySeparatorChar = "\"c OrElse ruta Is Nothing Then Return ruta
        Return ruta.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    ''' <summary>An RFC for comparing: upper case, without spaces, dashes, dots, commas or quotes.</summary>
    Public Shared Function NormalizaRfc(ByVal rfc As String) As String
        If rfc Is Nothing Then Return ""
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In rfc.Trim.ToUpperInvariant
            If " -.,'".IndexOf(c) < 0 Then sb.Append(c)
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' One row per stamped CFDI (3.3 or 4.0; 3.2's lower-case attributes are read too) among the
    ''' folder's *.xml files, not its subfolders: aUuid, aFol (serie-folio), aFec (issue date),
    ''' aRfc, aNom (issuer), aTot (total), aArc (file name), aRfcN (aRfc normalized). Files that
    ''' are not a Comprobante or have no TimbreFiscalDigital UUID are left out. A missing folder
    ''' gives an empty table.
    ''' </summary>
    Public Shared Function LeerCarpeta(ByVal carpeta As String) As DataTable
        Dim dt As New DataTable("tabCfdi")
        dt.Columns.Add("aUuid", GetType(String))
        dt.Columns.Add("aFol", GetType(String))
        dt.Columns.Add("aFec", GetType(Date))
        dt.Columns.Add("aRfc", GetType(String))
        dt.Columns.Add("aNom", GetType(String))
        dt.Columns.Add("aTot", GetType(Decimal))
        dt.Columns.Add("aArc", GetType(String))
        dt.Columns.Add("aRfcN", GetType(String))
        Dim strDir As String = RutaLocal(carpeta)
        If String.IsNullOrEmpty(strDir) OrElse Not Directory.Exists(strDir) Then Return dt
        Dim archivos As String()
        Try
            archivos = Directory.GetFiles(strDir)
        Catch ex As Exception
            Return dt
        End Try
        For Each strArc As String In archivos
            If Not String.Equals(Path.GetExtension(strArc), ".xml", StringComparison.OrdinalIgnoreCase) Then Continue For
            LeerCfdi(strArc, dt)
        Next
        Return dt
    End Function

    ''' <summary>Adds the CFDI in archivo to tabla (see LeerCarpeta); False when it is not a stamped CFDI.</summary>
    Public Shared Function LeerCfdi(ByVal archivo As String, ByVal tabla As DataTable) As Boolean
        Dim doc As New XmlDocument
        Try
            doc.XmlResolver = Nothing
            doc.Load(archivo)
        Catch ex As Exception
            Return False
        End Try
        Dim comp As XmlElement = doc.DocumentElement
        If comp Is Nothing OrElse comp.LocalName <> "Comprobante" Then Return False
        Dim tfd As XmlElement = Nothing
        For Each n As XmlNode In comp.GetElementsByTagName("*")
            If n.LocalName = "TimbreFiscalDigital" Then
                tfd = CType(n, XmlElement)
                Exit For
            End If
        Next
        Dim strUuid As String = Atributo(tfd, "UUID")
        If strUuid = "" Then Return False
        Dim emisor As XmlElement = Nothing
        For Each n As XmlNode In comp.ChildNodes
            If n.NodeType = XmlNodeType.Element AndAlso n.LocalName = "Emisor" Then
                emisor = CType(n, XmlElement)
                Exit For
            End If
        Next

        Dim dr As DataRow = tabla.NewRow
        dr("aUuid") = strUuid
        Dim strSerie As String = Atributo(comp, "Serie"), strFolio As String = Atributo(comp, "Folio")
        dr("aFol") = If(strSerie <> "" AndAlso strFolio <> "", strSerie & "-" & strFolio, strSerie & strFolio)
        Dim datFec As Date
        If Date.TryParse(Atributo(comp, "Fecha"), CultureInfo.InvariantCulture, DateTimeStyles.None, datFec) Then
            dr("aFec") = datFec
        Else
            dr("aFec") = DBNull.Value
        End If
        dr("aRfc") = Atributo(emisor, "Rfc")
        dr("aNom") = Atributo(emisor, "Nombre")
        Dim decTot As Decimal
        If Decimal.TryParse(Atributo(comp, "Total"), NumberStyles.Number, CultureInfo.InvariantCulture, decTot) Then
            dr("aTot") = decTot
        Else
            dr("aTot") = DBNull.Value
        End If
        dr("aArc") = Path.GetFileName(archivo)
        dr("aRfcN") = NormalizaRfc(CStr(dr("aRfc")))
        tabla.Rows.Add(dr)
        Return True
    End Function

    ''' <summary>An attribute's trimmed value, by name ignoring case (CFDI 3.2 used "rfc", "total"); "" when absent.</summary>
    Private Shared Function Atributo(ByVal el As XmlElement, ByVal nombre As String) As String
        If el Is Nothing Then Return ""
        For Each a As XmlAttribute In el.Attributes
            If String.Equals(a.LocalName, nombre, StringComparison.OrdinalIgnoreCase) Then Return a.Value.Trim
        Next
        Return ""
    End Function
#End Region

End Class
End Namespace
