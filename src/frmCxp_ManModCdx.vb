' Declares one part of a partial Windows Forms form. It holds the constructor, the Dispose
' override, the control fields, and a large set of form-level data-access and working fields. The
' control fields are declared WithEvents, so the form's handlers can attach to them with Handles
' clauses. The data-access fields are SQL Server connections, commands, adapters, readers,
' DataSets, DataTables and DataViews. They live at class level, so every method of the form shares
' one instance of each, and state left by one call stays visible to the next. Option Strict Off
' permits implicit narrowing conversions and late binding throughout the file.
Option Strict Off
Imports System.Data.SqlClient

Namespace TelveNix
Partial Public Class frmCxp_ManModCdx
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Calls the base Form constructor and then InitializeComponent. Every control field stays
    ''' Nothing until InitializeComponent returns, so constructor code that touches controls must
    ''' come after that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only when disposing is True. On the finalizer path
        ' other managed objects may already be gone, so they are left alone.
        If disposing Then
            ' Guards against the case where no designer component was ever added to the container.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs in both paths so the base Form can release its window handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A DataGrid applies a table style whose MappingName matches the name of the bound table.
    ''' These column fields render only through the style that contains them.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdDoc As System.Windows.Forms.DataGrid
    Friend WithEvents Doc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fec As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cli As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Num As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Shows an icon and message beside a control once SetError is called for it. The message stays
    ''' until it is replaced for that same control.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents Abo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sals As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraDiasRot As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSigno As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtImp As System.Windows.Forms.TextBox
    Friend WithEvents Venc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' Paired with dtpFechaFin to bound a range. Nothing here enforces that the first date precedes
    ''' the second.
    ''' </summary>
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbRep As System.Windows.Forms.ComboBox
    Friend WithEvents gbOrd As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents radNum As System.Windows.Forms.RadioButton
    Friend WithEvents radNom As System.Windows.Forms.RadioButton
    Friend WithEvents chkRep As System.Windows.Forms.CheckBox
    Friend WithEvents gbRep As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents fraDoc As System.Windows.Forms.GroupBox
    Friend WithEvents txtDoc As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Attached to a control through its ContextMenu property, it opens on right-click and offers
    ''' mnuConDoc as its item.
    ''' </summary>
    Friend WithEvents cmnuDoc As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConDoc As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkRec As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtCarX As System.Windows.Forms.TextBox
    Friend WithEvents dtpFecX As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpVenX As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDesX As System.Windows.Forms.TextBox
    Friend WithEvents txtAboX As System.Windows.Forms.TextBox
    Friend WithEvents lblDocX As System.Windows.Forms.Label
    Friend WithEvents lblNumX As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblDiasX As System.Windows.Forms.Label
    Friend WithEvents Pol As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraPoliza As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx2 As System.Windows.Forms.DataGrid
    Friend WithEvents fraPoliza2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents lblHaber As System.Windows.Forms.Label
    Friend WithEvents lblDebe As System.Windows.Forms.Label
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    ''' <summary>
    ''' A second table style, separate from DataGridTableStyle1, so the two grids can format their
    ''' columns independently.
    ''' </summary>
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descrip As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Concep As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Deb As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Hab As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblPoliza As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDocs As System.Windows.Forms.Label
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents lblSal As System.Windows.Forms.Label
    Friend WithEvents lblAbo As System.Windows.Forms.Label
    Friend WithEvents lblCar As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' Created together with the form, so one instance is shared by every method of the form.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo
    ' Conexion a base de datos de Cxp
    Dim cnnBDCxp, cnnBDCnt As New SqlClient.SqlConnection
    ' Conexion a Catalogos de Cxp
    Dim cnnBDCxpPol, cnnBDCxpPag, cnnBDCxpFec, cnnBDCxpDoc, cnnBDCxpTip, cnnBDCxpNat As New SqlConnection
    ''' <summary>
    ''' In VB, New in a multi-name Dim gives each name its own instance. Each connection here and in
    ''' the two lines above starts closed, with no connection string until one is assigned.
    ''' </summary>
    Dim cnnBDOpePrv, cnnBDOpeCdx, cnnBDCntCdx As New SqlClient.SqlConnection

    ''' <summary>
    ''' One instance created with the form and reused by every call.
    ''' </summary>
    Dim claImpTxt As New claseImporteAtexto

    ''' <summary>
    ''' The command objects are created once and reused. Changing CommandText or Connection on one
    ''' affects every method that later uses it.
    ''' </summary>
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim strDatos As String
    Dim dapCnt As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Reader fields are Nothing until assigned from ExecuteReader. While a reader is open its
    ''' connection cannot run another command unless multiple active result sets are enabled, so
    ''' each reader must be closed before its connection is reused.
    ''' </summary>
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim darCuenta As SqlClient.SqlDataReader
    Dim strCuenta As String
    Dim dapPol As New SqlClient.SqlDataAdapter
    Dim cmdPol As New SqlClient.SqlCommand
    Dim darPol As SqlClient.SqlDataReader
    Dim strPol As String
    Dim dapTip As New SqlClient.SqlDataAdapter
    Dim cmdTip As New SqlClient.SqlCommand
    Dim darTip As SqlClient.SqlDataReader
    ''' <summary>
    ''' Filling the same DataSet again adds rows to any table already in it, so repeated loads need
    ''' the table cleared first.
    ''' </summary>
    Dim dasTip As New DataSet
    Dim strTip As String
    Dim dapNat As New SqlClient.SqlDataAdapter
    Dim cmdNat As New SqlClient.SqlCommand
    Dim darNat As SqlClient.SqlDataReader
    Dim dasNat As New DataSet
    Dim strNat As String
    ''' <summary>
    ''' A DataView filters and sorts its table without copying rows. Setting RowFilter or Sort
    ''' changes what any grid bound to it displays.
    ''' </summary>
    Dim davCdx2 As New DataView
    Dim dapCdx2 As New SqlClient.SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim strCdx2 As String
    Dim cmdCdx2 As New SqlClient.SqlCommand
    Dim darCdx2 As SqlClient.SqlDataReader
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim strDoc As String
    Dim davDoc As New DataView
    Dim datDoc As New DataTable
    Dim darDoc As SqlClient.SqlDataReader
    Dim dapBan As New SqlClient.SqlDataAdapter
    Dim cmdBan As New SqlClient.SqlCommand
    Dim darBan As SqlClient.SqlDataReader
    Dim dasBan As New DataSet
    Dim strBan As String
    Dim dapPrv As New SqlClient.SqlDataAdapter
    Dim cmdPrv As New SqlClient.SqlCommand
    Dim darPrv As SqlClient.SqlDataReader
    Dim dasPrv As New DataSet
    Dim strPrv As String
    Dim dapPag As New SqlClient.SqlDataAdapter
    Dim cmdPag As New SqlClient.SqlCommand
    Dim darPag As SqlClient.SqlDataReader
    Dim dasPag As New DataSet
    Dim datPag As New DataTable
    Dim davPag As New DataView
    Dim strPag As String
    Dim dapFec As New SqlClient.SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlClient.SqlCommand
    Dim strFec As String
    Dim davFec As New DataView
    Dim datFec As New DataTable
    Dim davCdx As New DataView
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    ''' <summary>
    ''' Created with the form and shared by all its methods.
    ''' </summary>
    Dim claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' Each of these strings starts as Nothing until a method assigns it.
    ''' </summary>
    Dim strFiltro, strFilNombre, strFilPrv, strFilSal, strClave, strNomPrv, strFilFecha As String
    Dim strMsg As String
    Dim strFilDoc As String
    ''' <summary>
    ''' Decimal fields start at zero and keep their last value between calls. Any total built up in
    ''' them must be reset before it is reused.
    ''' </summary>
    Dim decCar As Decimal
    Dim decAbo As Decimal
    Dim decSal As Decimal
    Dim decLim As Decimal
    Dim decDis As Decimal
    Dim decTotDeb, decTotHab, decTotSal, decCargo, decAbono As Decimal
    Dim intDias, intI, intClave As Integer
    ''' <summary>
    ''' The trailing space separates the procedure name from any text appended after it, so
    ''' concatenated arguments become the procedure's parameter list.
    ''' </summary>
    Dim strIncFolio As String = "EXEC dbo.FolioCnt "
    ''' <summary>
    ''' Another shared command object, so its text and connection persist between uses.
    ''' </summary>
    Dim cmdFolio As New SqlClient.SqlCommand
    Dim strFolio As String
    ''' <summary>
    ''' Kept as a String rather than an Integer so the leading zeros of "0001" survive. As a number
    ''' it would become 1.
    ''' </summary>
    Dim strClaveCnt As String = "0001"
    Dim strPrm As String
    ''' <summary>
    ''' Integer fields start at zero.
    ''' </summary>
    Dim intFolio, intFolioCheque As Integer
    ''' <summary>
    ''' All flags start False and keep their value between calls, so a method relying on one must
    ''' set it itself.
    ''' </summary>
    Dim bolExistePrv, bLoad, bolExisteDoc, bolNuevoCdx, bolExisteRegistro, bolExisteTip, bolExisteNat As Boolean
    Dim bolExisteBan, bolExisteCnt As Boolean
    Dim strFecha1, strFecha2, strFechaG, strFechaG2, strNumPrv As String
    Dim strClavePol, staCnx, strCtaIva, strNomIva, strCon, strRef, strNatu As String
    Dim strCta, strCtaPrv, strNom, strCtaContabTip, strNomCtaContabTip As String
    Dim strCtaContab, strNombreBanco, strCuentaBanco, strDes, strTipMov As String
    Dim strCtaCompTip, strNomCtaCompTip, strBanco, strCtaAlm, strNomCtaAlm As String
    Dim strPolX As String
    ''' <summary>
    ''' Shared working decimals. A value left from an earlier calculation stays until overwritten.
    ''' </summary>
    Dim decDif, decDeb, decHab, decCgo, decIva, decVta, decPolX, decIvaX, decImpX As Decimal
    Dim intCRI, intReg, intMes, intDia, ultDia, intAno As Integer
    Dim decDebe, decHaber As Decimal
    ''' <summary>
    ''' Declared As Object, so under Option Strict Off it accepts any returned value and comparisons
    ''' against it resolve at run time.
    ''' </summary>
    Dim Respuesta As Object
    ''' <summary>
    ''' A Date field never holds Nothing. Until assigned it holds Date.MinValue.
    ''' </summary>
    Dim datFecX As Date
    ''' <summary>
    ''' Row references are Nothing until a row is fetched or created, so dereferencing one earlier
    ''' throws NullReferenceException.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    ''' <summary>
    ''' Each of these starts at Date.MinValue, which passes no emptiness test, so code cannot tell
    ''' an unset date from a real one by checking for Nothing.
    ''' </summary>
    Dim datFecha1, datFecha2, datFecha3, datFecVen, datToday As Date
    Dim decImpNet, decIvaPor As Decimal
    ''' <summary>
    ''' Both flags start False.
    ''' </summary>
    Dim bolMulPag, bolPagos As Boolean
    ''' <summary>
    ''' Shared key strings, Nothing until a method assigns them.
    ''' </summary>
    Dim strClavePrv, strClaveDoc, strCvePrv As String

End Class

End Namespace
