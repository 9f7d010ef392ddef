' Declares the state and designer plumbing of a Windows Forms form: fourteen SqlConnection
' objects, sets of SqlDataAdapter, SqlCommand, SqlDataReader, DataSet, DataView and query-text
' fields grouped by a shared suffix, many scalar working fields, and the controls. All of these
' objects are created or given default values when the form is constructed. None of the
' connections, commands, adapters or views gets a connection string, command text or table here,
' so each must be configured before it is opened, executed or filled. The constructor builds the
' controls through InitializeComponent, and Dispose releases the designer's component container
' before the base form.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms.ToolTip
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Namespace TelveNix
Partial Public Class frmCxp_MovimientosMult
    Inherits System.Windows.Forms.Form
#Region "Declaracion de Objetos de Forma"
    ''' <summary>
    ''' Created with the form, so each form instance owns its own helper object rather than sharing
    ''' one.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each of these fourteen connections starts closed and has no connection string, so Open
    ''' throws InvalidOperationException until ConnectionString is assigned. Without Multiple Active
    ''' Result Sets, a SqlConnection can run only one open SqlDataReader at a time. A reader left
    ''' open on one of these connections therefore blocks further commands on that same connection,
    ''' but not on the others.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cnnBDCxp As New SqlConnection
    Private cnnBDOpePrv As New SqlConnection
    Private cnnBDCxpTip As New SqlConnection
    Private cnnBDCxpNat As New SqlConnection
    Private cnnBDCxpDoc As New SqlConnection
    Private cnnBDOpeCiu As New SqlConnection
    Private cnnBDOpeCdx As New SqlConnection
    Private cnnBDCxpCdx As New SqlConnection
    Private cnnBDOpeCdx3 As New SqlConnection
    Private cnnBDCnt As New SqlConnection
    Private cnnBDCntCdx As New SqlConnection
    Private cnnBDCntImporte As New SqlConnection
    Private cnnBDCntfolio As New SqlConnection

    ''' <summary>
    ''' Both helpers are instantiated when the form is constructed, so their own constructors run
    ''' before InitializeComponent.
    ''' </summary>
    Private claImpTxt As New claseImporteAtexto
    Private claRegSeg As New claseRegistraSeguridad

#Region "Variables a nivel Formulario"
    ''' <summary>
    ''' The adapter has no SelectCommand yet, so Fill fails until a command with an open-able
    ''' connection is attached.
    ''' </summary>
    Private dapCnt As New SqlDataAdapter
    ''' <summary>
    ''' Reader fields stay Nothing until ExecuteReader assigns them. Each must be closed before its
    ''' connection runs another command.
    ''' </summary>
    Private darCnt As SqlDataReader
    Private cmdCnt As New SqlCommand

    Private dapTipPol As New SqlDataAdapter
    Private cmdTipPol As New SqlCommand
    Private darTipPol As SqlDataReader
    ''' <summary>
    ''' Each DataSet starts with no tables. A Fill adds one, and a second Fill into the same table
    ''' name appends rows to it rather than replacing them.
    ''' </summary>
    Private dasTipPol As New DataSet
    Private strTipPol As String

    ''' <summary>
    ''' A DataView created this way has no Table. Reading rows or setting RowFilter on it has no
    ''' effect until its Table is assigned.
    ''' </summary>
    Private davCdx As New DataView
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String

    Private cmdImporte As New SqlCommand
    Private dapImporte As New SqlDataAdapter
    Private darImporte As SqlDataReader
    Private dasImporte As New DataSet
    Private davImporte As New DataView
    Private datImporte As New DataTable
    Private strImporte As String

    ''' <summary>
    ''' Same shape as the davCdx group but with its own view, adapter and dataset, so the two can
    ''' hold different result sets at the same time.
    ''' </summary>
    Private davCdx2 As New DataView
    Private dapCdx2 As New SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private strCdx2 As String

    Private davCdx3 As New DataView
    Private dapCdx3 As New SqlDataAdapter
    Private dasCdx3 As New DataSet
    Private datCdx3 As New DataTable
    Private strCdx3 As String

    ''' <summary>
    ''' A view with no adapter or dataset of its own. It gets its rows only from a table assigned to
    ''' it.
    ''' </summary>
    Private davCdxIns As New DataView

    Private dapDoc As New SqlDataAdapter
    Private cmdDoc As New SqlCommand
    Private darDoc As SqlDataReader
    Private strDoc As String
    Private dasDoc As New DataSet
    Private davDoc As New DataView
    Private datDoc As New DataTable

    Private dapCiudades As New SqlDataAdapter
    Private darCiudades As SqlDataReader
    Private cmdCiudades As New SqlCommand
    Private strCiudades As String

    Private strDatos As String
    Private cmdDatos As New SqlCommand
    '------------------Variables para obtener Bancos-----------------------
    Private dapBan As New SqlDataAdapter
    ''' <summary>
    ''' Command and reader for the group marked above; like the others, the reader is Nothing until
    ''' a query runs.
    ''' </summary>
    Private cmdBan As New SqlCommand
    Private darBan As SqlDataReader
    Private dasBan As New DataSet
    Private strBan As String
    '-------------------------------------------------------------------
    Private dapPrv As New SqlDataAdapter
    Private cmdPrv As New SqlCommand
    Private darPrv As SqlDataReader
    Private dasPrv As New DataSet
    Private strPrv As String

    Private dapNat As New SqlDataAdapter
    Private cmdNat As New SqlCommand
    Private darNat As SqlDataReader
    Private dasNat As New DataSet
    Private strNat As String

    Private dapTip As New SqlDataAdapter
    Private cmdTip As New SqlCommand
    Private darTip As SqlDataReader
    Private dasTip As New DataSet
    Private strTip As String

    Private dapPol As New SqlDataAdapter
    Private strPol As String

    ''' <summary>
    ''' Holds a DataRow reference and is Nothing until a row is assigned, so reading it earlier
    ''' raises NullReferenceException.
    ''' </summary>
    Private dr1 As DataRow

    Private strNatu As String
    Private strDes As String
    Private strUni As String
    Private strTemporal As String
    Private strCiu As String
    Private strClave As String
    Private strNum As String
    Private strClaveIns As String
    Private strTiv As String
    Private strFechaG As String
    Private strFechaG2 As String

    Private strCtaAlm As String
    Private strCtaIva As String
    Private strCtaPrv As String
    Private strCtaPrv2 As String
    Private strNomAlm As String
    Private strNomIva As String
    Private strNomPrv As String
    Private strNomPrv2 As String

    Private strPrm As String
    Private strCta As String
    Private strNom As String
    Private strRef As String
    Private strCon As String
    Private staCnx As String
    Private strClavePol As String
    Private strFecD As String
    Private strFiltro As String

    ''' <summary>
    ''' Kept as a String so the leading zeros of "0001" survive. A numeric type would store 1.
    ''' </summary>
    Private strClaveCnt As String = "0001"
    ''' <summary>
    ''' The trailing space keeps the stored-procedure name separated from any argument text appended
    ''' after it. Without it, the procedure name and first argument would run together.
    ''' </summary>
    Private strIncFolio As String = "EXEC dbo.FolioCnt "

    ''' <summary>
    ''' VB array bounds are upper bounds, so this array holds 11 message slots, indexes 0 through
    ''' 10.
    ''' </summary>
    Private MsgErr(10) As String
    Private strCtaContabTip As String
    Private strNomCtaContabTip As String

    Private strCtaCompTip As String
    Private strNomCtaCompTip As String

    ''' <summary>
    ''' Integer fields start at 0 and Decimal fields at 0D. Decimal stores base-10 values exactly,
    ''' so sums such as 0.1 + 0.2 give 0.3 with no binary rounding.
    ''' </summary>
    Private intMensaje As Integer
    Private intI As Integer
    Private intJ As Integer
    Private intReg As Integer
    Private intDoc As Integer
    Private intDias As Integer
    Private intLoad As Integer
    Private intDocs As Integer
    Private intDocum As Integer

    Private decPiv As Decimal
    Private decCan As Decimal
    Private decUni As Decimal
    Private decExt As Decimal
    Private decTotIva As Decimal
    Private decTotTot As Decimal
    Private decIvaIns As Decimal
    Private decLimCre As Decimal
    Private decImp As Decimal

    Private decCar As Decimal
    Private decAbo As Decimal
    Private decSal As Decimal
    Private decLim As Decimal
    Private decDis As Decimal

    Private decSaldo As Decimal
    Private decVta As Decimal
    Private decIva As Decimal
    Private decPiva As Decimal
    Private decDeb As Decimal
    Private decHab As Decimal
    Private decDebe As Decimal
    Private decHaber As Decimal
    Private decDif As Decimal
    Private decCgo As Decimal
    Private decTca As Decimal
    ''' <summary>
    ''' Boolean flags default to False until code sets them.
    ''' </summary>
    Private bolExisteDoc As Boolean
    Private bolNuevoCdx As Boolean
    Private bolError As Boolean
    Private bolExistePrv As Boolean
    Private bolExisteCiu As Boolean
    Private bolExisteNat As Boolean
    Private bolExisteRegistro As Boolean
    Private bolExisteTip As Boolean
    Private bolExisteBan As Boolean
    Private bolExisteTipPol As Boolean
    Private bolFolFis As Boolean

    Private strNumA As String
    Private strClaveA As String
    Private strDesc As String
    Private strNumTem As String
    Private strMsg As String
    Private strDocX As String
    Private strMesAnt As String
    Private strDescPol As String
    ''' <summary>
    ''' Date fields default to Date.MinValue until assigned, which is not a usable entry for date
    ''' comparisons.
    ''' </summary>
    Private datFec As Date
    Private datVen As Date
    Private datTem As Date
    Private decImpA As Decimal
    Private decTc As Decimal
    Private strCtaContab As String
    Private strMon As String
    Private strPf As String
    Private strNatX As String
    Private strmetPag As String
    Private strNalExt As String
    ''' <summary>
    ''' Nothing until an image is loaded into it.
    ''' </summary>
    Private imgLogo As Image

    Private cmdFolio As New SqlCommand
    Private strFolio As String
    Private intFolio As Integer
    Private intFolioCheque As Integer
    ''' <summary>
    ''' Stored as the text "0", not a number, so comparisons against it must use strings.
    ''' </summary>
    Private strTipoMov As String = "0"
    Private intAut As Integer
    ''' <summary>
    ''' Holds the same value as the upper bound of ctrlMenu, whose three slots are indexes 0 to 2.
    ''' </summary>
    Private intMaxOpc As Integer = 2
    Private ctrlMenu(2) As MenuItem

#End Region

#End Region


#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Controls are Nothing until InitializeComponent creates them, so any added setup that touches
    ''' controls must follow that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True for an explicit Dispose call and False from the finalizer. Managed
        ' components are released only in the first case, because other managed objects may
        ' already be finalized in the second.
        If disposing Then
            ' components stays Nothing when the designer added nothing that needs a container, so
            ' it is checked before disposal.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whatever the value of disposing, so the base form always releases its window handle
        ' and child controls.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers attach to these controls through Handles clauses. Each field is
    ''' Nothing until InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' Context menus declared with their menu items. An item's Click handler is wired only if a
    ''' Handles clause or AddHandler refers to it.
    ''' </summary>
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIva As System.Windows.Forms.MenuItem
    Friend WithEvents lblDom As System.Windows.Forms.Label
    Friend WithEvents lblCiu As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCom As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    ''' <summary>
    ''' Grid columns of type DataGridTextBoxColumnNoActiveCell, declared as fields so their
    ''' properties can be reached by name after the grid is built.
    ''' </summary>
    Friend WithEvents Cuenta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Concepto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Debe As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Haber As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Insumo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unid As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unit As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents mnuConFacDet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConFacRes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuModFacCom As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' Input controls whose names share suffixes with the query-text and result fields above, such
    ''' as txtTip with strTip and txtDoc with strDoc.
    ''' </summary>
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents lblNat As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents txtDoc As System.Windows.Forms.TextBox
    Friend WithEvents txtImp As System.Windows.Forms.TextBox
    Friend WithEvents dtpVen As System.Windows.Forms.DateTimePicker
    Friend WithEvents gb2 As System.Windows.Forms.GroupBox
    Friend WithEvents gb3 As System.Windows.Forms.GroupBox
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmnuTip As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConTip As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltTip As System.Windows.Forms.MenuItem
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmnuDoc As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConDoc As System.Windows.Forms.MenuItem
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmbNum As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblCar As System.Windows.Forms.Label
    Friend WithEvents lblAbo As System.Windows.Forms.Label
    Friend WithEvents lblSal As System.Windows.Forms.Label
    Friend WithEvents lblLim As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblDis As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    ''' <summary>
    ''' Text box whose name matches the Decimal field decTca.
    ''' </summary>
    Friend WithEvents txtTca As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmnConBan As System.Windows.Forms.ContextMenu
    Friend WithEvents mniConBan As System.Windows.Forms.MenuItem
    Friend WithEvents mniAltBanl As System.Windows.Forms.MenuItem
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    ''' <summary>
    ''' A second set of entry controls ending in A, parallel to txtImp, txtDoc, dtpFec, dtpVen,
    ''' cmbNum and txtDes. It matches fields such as decImpA, strNumA and strClaveA.
    ''' </summary>
    Friend WithEvents txtImpA As System.Windows.Forms.TextBox
    Friend WithEvents txtDocA As System.Windows.Forms.TextBox
    Friend WithEvents dtpFecA As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpVenA As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbNumA As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtDesA As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' RadioButtons that share a parent container clear each other automatically when one is
    ''' checked.
    ''' </summary>
    Friend WithEvents rad1 As System.Windows.Forms.RadioButton
    Friend WithEvents rad2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' Text box and combo box whose names match the Integer field intDias.
    ''' </summary>
    Friend WithEvents txtDias As System.Windows.Forms.TextBox
    Friend WithEvents cmbDias As System.Windows.Forms.ComboBox
#End Region

End Class
End Namespace
