' Declares the controls and form-level working state of a Windows Forms form. The controls are two
' legacy DataGrid grids with their table styles and column objects, filter inputs, summary labels,
' context menus and an error provider. The state is a large set of ADO.NET objects plus string,
' decimal, integer, date and flag fields. The constructor builds the controls through
' InitializeComponent, and Dispose releases the designer's component container before the base
' form cleans up. Every field is an instance member, so whatever one handler writes is what the
' next handler reads; the order of calls decides which values are current.
Imports System.Windows.Forms
Imports System.Data.SqlClient

Namespace TelveNix
Partial Public Class frmCxp_ManBorCdx
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Container for non-control components, read only by Dispose; it stays Nothing when no such
    ''' component is registered, which is why Dispose tests it before use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each Friend WithEvents field is Nothing until assigned; any Handles clause for it is wired
    ''' automatically at the moment of assignment, so replacing one of these fields at run time
    ''' moves its handlers to the new object.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Table style for grdDoc; on a legacy DataGrid, column captions, widths and formats come from
    ''' the column styles held here rather than from the grid itself.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As TelveNix.DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' A System.Windows.Forms.DataGrid, not a DataGridView, so row and column access goes through
    ''' CurrentRowIndex, the indexer and the table styles.
    ''' </summary>
    Friend WithEvents grdDoc As System.Windows.Forms.DataGrid
    Friend WithEvents Doc As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fec As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cli As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Num As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' ErrorProvider shows a blinking icon beside a control whose error text is set, and clears it
    ''' when that text is set to an empty string.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents Abo As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sals As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraDiasRot As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSigno As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtImp As System.Windows.Forms.TextBox
    Friend WithEvents Venc As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDocs As System.Windows.Forms.Label
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents lblSal As System.Windows.Forms.Label
    Friend WithEvents lblAbo As System.Windows.Forms.Label
    Friend WithEvents lblCar As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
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
    ''' Legacy ContextMenu whose MenuItem children raise Click; it appears only on a control whose
    ''' ContextMenu property points at it.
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
    Friend WithEvents Pol As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraPoliza As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Second grid, with DataGridTableStyle2 and the column objects declared after it.
    ''' </summary>
    Friend WithEvents grdCdx2 As System.Windows.Forms.DataGrid
    Friend WithEvents fraPoliza2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents lblHaber As System.Windows.Forms.Label
    Friend WithEvents lblDebe As System.Windows.Forms.Label
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents lblPoliza As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents CtaB As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescB As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ConcB As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DebeB As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HaberB As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents txtPrv As System.Windows.Forms.TextBox
    Friend WithEvents cmnuConPrv As System.Windows.Forms.ContextMenu
    Friend WithEvents mniConPrv As System.Windows.Forms.MenuItem
    Friend WithEvents DocP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NumP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VencP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImpP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents AboP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SalsP As TelveNix.DataGridTextBoxColumnNoActiveCell

    ''' <summary>
    ''' InitializeComponent has to run first: until it does, every control field above is Nothing
    ''' and no WithEvents handler is attached.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Managed components are released only when disposing is True, meaning an explicit Dispose
    ''' call and not finalization; the base call comes last so the form's own teardown still runs
    ''' after the components are gone.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Connections are created without a connection string, so each must receive one before it is
    ''' opened. A connection without multiple active result sets carries only one open SqlDataReader
    ''' at a time, so readers that are kept open together need distinct connections.
    ''' </summary>
    Private cnnBDCxp As New SqlConnection
    Private cnnBDCxpPag As New SqlConnection
    Private cnnBDCnt As New SqlConnection
    Private cnnBDDot As New SqlConnection
    Private cnnBDCntCdx As New SqlConnection
    Private cnnBDCxpPol As New SqlConnection
    Private cnnBDOpeCdx As New SqlConnection
    Private cnnBDCxpFec As New SqlConnection
    Private cnnBDCxpDoc As New SqlConnection
    Private cnnBDOpePrv As New SqlConnection
    Private claImpTxt As New claseImporteAtexto
    ''' <summary>
    ''' The ADO.NET fields come in groups sharing a suffix (adapter, DataSet, command, query string,
    ''' DataView, DataTable, reader), and each group is reused on every query that touches it, so
    ''' the previous contents remain until they are cleared or refilled.
    ''' </summary>
    Private dapDot As New SqlDataAdapter
    Private dasDot As New DataSet
    Private cmdDot As New SqlCommand
    Private strDot As String
    Private davDot As New DataView
    Private datDot As New DataTable
    Private cmdDatos As New SqlCommand
    Private strDatos As String
    Private dapCnt As New SqlDataAdapter
    ''' <summary>
    ''' The reader fields are declared without New and stay Nothing until a command's ExecuteReader
    ''' assigns them; a reader must be closed before its connection can run another command.
    ''' </summary>
    Private darCnt As SqlDataReader
    Private cmdCnt As New SqlCommand
    Private dapPag As New SqlDataAdapter
    Private cmdPag As New SqlCommand
    Private darPag As SqlDataReader
    Private dasPag As New DataSet
    Private datPag As New DataTable
    Private davPag As New DataView
    Private strPag As String
    Private dapPol As New SqlDataAdapter
    Private cmdPol As New SqlCommand
    Private darPol As SqlDataReader
    Private strPol As String
    Private davCdx2 As New DataView
    Private dapCdx2 As New SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private datCdx2 As New DataTable
    Private strCdx2 As String
    Private cmdCdx2 As New SqlCommand
    Private darCdx2 As SqlDataReader
    Private dapDoc As New SqlDataAdapter
    Private dasDoc As New DataSet
    Private cmdDoc As New SqlCommand
    Private strDoc As String
    Private davDoc As New DataView
    Private datDoc As New DataTable
    Private darDoc As SqlDataReader
    Private dapPrv As New SqlDataAdapter
    Private cmdPrv As New SqlCommand
    Private darPrv As SqlDataReader
    Private dasPrv As New DataSet
    Private strPrv As String
    Private dapFec As New SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlCommand
    Private strFec As String
    Private davFec As New DataView
    Private datFec As New DataTable
    Private davCdx As New DataView
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String
    Private claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' The String fields below are Nothing until assigned; joining Nothing with &amp; in Visual
    ''' Basic yields an empty string, so an unset filter piece adds nothing to a concatenated
    ''' expression instead of raising an error.
    ''' </summary>
    Private strFiltro As String
    Private strFilNombre As String
    Private strFilPrv As String
    Private strFilSal As String
    Private strClave As String
    Private strNomPrv As String
    Private strFilFecha As String
    Private strMsg As String
    Private strFilDoc As String
    ''' <summary>
    ''' Decimal fields start at 0D and hold exact base-ten values, so sums such as 0.1 + 0.2 equal
    ''' exactly 0.3, which would not be true with Double.
    ''' </summary>
    Private decCar As Decimal
    Private decAbo As Decimal
    Private decSal As Decimal
    Private decLim As Decimal
    Private decDis As Decimal
    Private decTotDeb As Decimal
    Private decTotHab As Decimal
    Private decTotSal As Decimal
    Private decCargo As Decimal
    Private decAbono As Decimal
    Private decDebe As Decimal
    Private decHaber As Decimal
    ''' <summary>
    ''' Integer fields start at 0, so a counter that is not reset before a new pass continues from
    ''' its last value.
    ''' </summary>
    Private intDias As Integer
    Private intI As Integer
    Private intClave As Integer
    Private intReg As Integer
    ''' <summary>
    ''' Boolean flags start as False and keep their value across handler calls until one of them
    ''' writes the flag again.
    ''' </summary>
    Private bolExistePrv As Boolean
    Private bLoad As Boolean
    Private bolExisteDoc As Boolean
    Private bolNuevoCdx As Boolean
    Private bolExisteRegistro As Boolean
    Private bolPagos As Boolean
    Private strFecha1 As String
    Private strFecha2 As String
    Private strFechaG As String
    Private strFechaG2 As String
    Private strNumPrv As String
    Private strClavePol As String
    Private staCnx As String
    Private strTipMov As String
    Private strBanco As String
    Private strNatu As String
    ''' <summary>
    ''' The only field given an initial value. Holding it as a String keeps the leading zeros,
    ''' whereas converting it to Integer would give 1.
    ''' </summary>
    Private strClaveCnt As String = "0001"
    Private strPrm As String
    Private intCRI As Integer
    Private intAno As Integer
    ''' <summary>
    ''' Typed Object, so any value can be stored in it and member access on it is resolved at run
    ''' time.
    ''' </summary>
    Private Respuesta As Object
    ''' <summary>
    ''' The DataRow fields are Nothing until a row is assigned, so reading a column through one
    ''' before assignment raises NullReferenceException.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow
    ''' <summary>
    ''' Date fields start at Date.MinValue, 1 January of year 1 at midnight, and not at today's
    ''' date; a comparison made before assignment treats that value as earlier than every real date.
    ''' </summary>
    Private datFecX As Date
    Private datFecha1 As Date
    Private datFecha2 As Date
    Private datFecha3 As Date
    Private datFecVen As Date
    Private datToday As Date
    ''' <summary>
    ''' More form-level decimals; like the earlier ones they keep whatever value was last assigned
    ''' until they are reset.
    ''' </summary>
    Private decPag As Decimal
    Private decDif As Decimal
    Private decDeb As Decimal
    Private decHab As Decimal
    Private decTotIvaX As Decimal
    Private decTotDoc As Decimal
    Private decImpX As Decimal
    Private decPivaX As Decimal
    Private decIvaX As Decimal
    Private decIva As Decimal
    Private decCgo As Decimal
    Private decImp As Decimal
    Private strCtaIva As String
    Private strNomIva As String
    Private strCon As String
    Private strRef As String
    Private strCta As String
    Private strCtaPrv As String
    Private strNom As String
    Private strCtaContab As String
    Private strCtaAlm As String
    Private strNomCtaAlm As String
    Private strDes As String
    Private strCuentaBanco As String
    Private strNombreBanco As String
    Private strPolX As String
    Private strPrvX As String
    Private strClavePrv As String
    Private strClaveDoc As String
    ''' <summary>
    ''' Starts False, like the other Boolean flags.
    ''' </summary>
    Private bolMulPag As Boolean

End Class
End Namespace
