' Declares a Windows Forms form's controls and the private fields that hold its instance state.
' The controls are Friend WithEvents fields: labels, text boxes, date pickers, group boxes,
' buttons, context menus and a DataGrid with its table style and text-box columns. The private
' fields come as SqlDataReader/String pairs, loose strings, counters, flags and many Decimal
' amounts. Every field is an instance member, so a value written once stays in place for the life
' of the form until code replaces or resets it. The imports add printing, the Crystal Reports
' engine, System.ServiceModel and two namespaces under TelveNix.xsApoderado.
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ServiceModel
Imports TelveNix.xsApoderado.WS_CFDI_Cancelacion
Imports TelveNix.xsApoderado.WS_CFDI_Timbrado
Namespace TelveNix
Partial Public Class frmCxp_Movimientos
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ' Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the same assembly. WithEvents lets
    ''' methods with a Handles clause subscribe to their events, and assigning a new instance to one
    ''' of these fields moves those subscriptions to the new instance.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label16 As System.Windows.Forms.Label
    ''' <summary>
    ''' ContextMenu and MenuItem are the older Windows Forms menu classes; each MenuItem below
    ''' raises Click through WithEvents like the controls above.
    ''' </summary>
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIva As System.Windows.Forms.MenuItem
    Friend WithEvents lblDom As System.Windows.Forms.Label
    Friend WithEvents lblCiu As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCom As System.Windows.Forms.MenuItem
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    ''' <summary>
    ''' These five columns use the type name without the TelveNix prefix, while the columns further
    ''' down qualify it; from inside Namespace TelveNix both spellings name the same column type.
    ''' </summary>
    Friend WithEvents Cuenta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Concepto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Debe As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Haber As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' DataGrid is the legacy Windows Forms grid, and DataGridTableStyle2 holds the column styles
    ''' it shows when the style's mapping name matches the bound table.
    ''' </summary>
    Friend WithEvents grdCdx2 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Insumo As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unid As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unit As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents lblHaber As System.Windows.Forms.Label
    Friend WithEvents lblDebe As System.Windows.Forms.Label
    Friend WithEvents fraPoliza As System.Windows.Forms.GroupBox
    Friend WithEvents fraPoliza2 As System.Windows.Forms.GroupBox
    Friend WithEvents mnuConFacDet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConFacRes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuModFacCom As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents lblNat As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents txtDoc As System.Windows.Forms.TextBox
    Friend WithEvents txtImp As System.Windows.Forms.TextBox
    Friend WithEvents dtpVen As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDias As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Three group boxes numbered gb1 to gb3 sit beside GroupBox1, GroupBox2, fraPoliza and
    ''' fraPoliza2; only the field names are set here, and their layout and contents are not.
    ''' </summary>
    Friend WithEvents gb2 As System.Windows.Forms.GroupBox
    Friend WithEvents gb3 As System.Windows.Forms.GroupBox
    Friend WithEvents gb1 As System.Windows.Forms.GroupBox
    Friend WithEvents Cta As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descrip As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Concep As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Deb As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Hab As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuTip As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConTip As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltTip As System.Windows.Forms.MenuItem
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmnuDoc As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConDoc As System.Windows.Forms.MenuItem
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtTca As System.Windows.Forms.TextBox
    Friend WithEvents btnZro As System.Windows.Forms.Button
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
#End Region

    Private strSum As String

    ''' <summary>
    ''' Each SqlDataReader field below is paired by name with a String field. A reader is
    ''' forward-only and keeps its connection busy until it is closed, so a reader held in a field
    ''' must be closed before another command runs on the same connection, unless that connection
    ''' allows multiple active result sets.
    ''' </summary>
    Private darCnt As SqlClient.SqlDataReader

    Private darCuenta As SqlClient.SqlDataReader
    Private strCuenta As String

    Private darDot As SqlClient.SqlDataReader
    Private strDot As String

    Private darOpe As SqlClient.SqlDataReader
    Private strOpe As String

    Private darZon As SqlClient.SqlDataReader
    Private strZon As String

    Private darIvaPrv As SqlClient.SqlDataReader
    Private strIvaPrv As String

    Private darAlm As SqlClient.SqlDataReader
    Private strAlm As String

    ''' <summary>
    ''' strCdx and strCdx3 have no reader partner, unlike strCdx2 next to darCdx2.
    ''' </summary>
    Private strCdx As String

    Private darImporte As SqlClient.SqlDataReader
    Private strImporte As String

    Private darCdx2 As SqlClient.SqlDataReader
    Private strCdx2 As String

    Private strCdx3 As String

    Private darDoc As SqlClient.SqlDataReader
    Private strDoc As String

    Private darDocFac As SqlClient.SqlDataReader
    Private strDocFac As String

    Private darCiudades As SqlClient.SqlDataReader
    Private strCiudades As String
    Private strDatos As String

    Private darBan As SqlClient.SqlDataReader
    Private strBan As String

    Private darTipPol As SqlClient.SqlDataReader
    Private strTipPol As String

    Private darPrv As SqlClient.SqlDataReader
    Private strPrv As String

    Private darNat As SqlClient.SqlDataReader
    Private strNat As String

    Private darTip As SqlClient.SqlDataReader
    Private strTip As String



    ''' <summary>
    ''' String fields start as Nothing. VB's &amp; operator and comparisons with "" treat Nothing
    ''' like an empty string, but calling an instance method such as Trim on one throws
    ''' NullReferenceException.
    ''' </summary>
    Private strPol As String

    ''' <summary>
    ''' A DataRow cannot be created with New; it comes from a DataTable, so this field stays Nothing
    ''' until a row is assigned.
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
    Private strNomCtaAlm As String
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
    Private strTipOpe As String

    Private strCtaContabTip As String
    Private strNomCtaContabTip As String
    Private strCtaCompTip As String
    Private strNomCtaCompTip As String

    Private strTipo As String

    Private strPolX As String
    ''' <summary>
    ''' Integer fields start at 0 and are never reset automatically, so a counter kept in a field
    ''' keeps its last value across calls.
    ''' </summary>
    Private intMensaje As Integer
    Private intI As Integer
    Private intJ As Integer
    Private intReg As Integer
    Private intDoc As Integer
    Private intDias As Integer
    Private intLoad As Integer
    Private intPrv As Integer

    ''' <summary>
    ''' Decimal fields start at 0D. Any of them used as an accumulator carries its total into the
    ''' next use unless it is set back to 0 first; for example, adding 100 twice without a reset
    ''' leaves 200.
    ''' </summary>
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
    Private decImpX As Decimal
    Private decIvaX As Decimal
    Private decTotIvaX As Decimal

    ''' <summary>
    ''' Boolean fields start False and, like the other fields, hold their last value until changed.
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
    Private bolErrorPol As Boolean
    Private bolErrorCxp As Boolean
    Private bolExisteAlm As Boolean
    Private bolExisteMovs As Boolean
    Private bolFolFis As Boolean

    Private decTotDoc As Decimal
    Private decTotPag As Decimal
    Private decPivaX As Decimal
    Private decPag As Decimal
    Private decIsrRet As Decimal
    Private decTotFac As Decimal
    Private decGto As Decimal
    Private intSel As Integer
    Private intDocs As Integer
    Private strNatX As String
    Private strZonPrv As String
    Private strMesAnt As String
    Private strEdo As String
    ''' <summary>
    ''' Typed Object, so it can hold any value; a value type stored in it is boxed, and reading it
    ''' as a specific type needs a conversion.
    ''' </summary>
    Private Respuesta As Object
    Private strCtaContab As String
    Private strMon As String
    Private strPf As String
    Private strCvePrv As String
    Private strCveTip As String
    Private strClavePrv As String
    Private strClaveDoc As String
    Private strFilDoc As String
    Private strFilPrv As String

    ''' <summary>
    ''' Image implements IDisposable, so an image held here keeps its GDI+ resources until it is
    ''' disposed or replaced and collected.
    ''' </summary>
    Private imgLogo As Image
    ''' <summary>
    ''' A Date field starts at Date.MinValue, midnight of 1/1/0001, not at today's date.
    ''' </summary>
    Private datAnoDoc As Date

    Private strFolio As String
    Private intFolio As Integer
    Private intFolioCheque As Integer

    Private intAut As Integer
    ''' <summary>
    ''' Like datAnoDoc, this starts at Date.MinValue until assigned.
    ''' </summary>
    Private modfecHoy As Date

    Private bolImp As Boolean
    Private bolStaImp As Boolean
    Private bolExisteCnt As Boolean
    Private bolExisteZon As Boolean

    ''' <summary>
    ''' These two flags share a numbering with the string groups strBDCnt1/strcnnBDCnt1 and
    ''' strBDCnt2/strcnnBDCnt2 declared further down.
    ''' </summary>
    Private bolCnxBDCntAnt1 As Boolean
    Private bolCnxBDCntAnt2 As Boolean

    ''' <summary>
    ''' This block repeats one pattern per suffix 15, 10, 0 and Ex, for the Va, Iva and IvaNa
    ''' prefixes, and ends with Tot fields for the same prefixes.
    ''' </summary>
    Private decVa15 As Decimal
    Private decVa10 As Decimal
    Private decVa0 As Decimal
    Private decVaEx As Decimal
    Private decIva15 As Decimal
    Private decIva10 As Decimal
    Private decIva0 As Decimal
    Private decIvaEx As Decimal
    Private decIvaNa15 As Decimal
    Private decIvaNa10 As Decimal
    Private decIvaNa0 As Decimal
    Private decIvaNaEx As Decimal
    Private decIvaDevDsc As Decimal
    Private decVaTot As Decimal
    Private decIvaTot As Decimal
    Private decIvaNaTot As Decimal
    Private decTot As Decimal
    Private decDed As Decimal
    Private decIvaRet As Decimal
    Private decIvaTra As Decimal
    Private decOtrDed As Decimal
    Private decOtrRet As Decimal

    ''' <summary>
    ''' Same pattern as the block above with Im inserted after the prefix, again with suffixes 15,
    ''' 10, 0, Ex and Tot.
    ''' </summary>
    Private decVaIm15 As Decimal
    Private decVaIm10 As Decimal
    Private decVaIm0 As Decimal
    Private decVaImEx As Decimal
    Private decIvaIm15 As Decimal
    Private decIvaIm10 As Decimal
    Private decIvaIm0 As Decimal
    Private decIvaImEx As Decimal
    Private decIvaNaIm15 As Decimal
    Private decIvaNaIm10 As Decimal
    Private decIvaNaIm0 As Decimal
    Private decIvaNaImEx As Decimal
    Private decVaImTot As Decimal
    Private decIvaImTot As Decimal
    Private decIvaNaImTot As Decimal
    Private decDocTot As Decimal

    ''' <summary>
    ''' One Por field per suffix 15, 10, 0 and Ex, matching the suffixes of the two blocks above.
    ''' </summary>
    Private decPor15 As Decimal
    Private decPor10 As Decimal
    Private decPor0 As Decimal
    Private decPorEx As Decimal

    ''' <summary>
    ''' From here to decIvaNaImTotx each field mirrors an earlier one with an x appended, so the two
    ''' sets can hold separate values for the same suffix.
    ''' </summary>
    Private decVa15x As Decimal
    Private decIva15x As Decimal
    Private decIvaNa15x As Decimal
    Private decVa10x As Decimal
    Private decIva10x As Decimal
    Private decIvaNa10x As Decimal
    Private decVa0x As Decimal
    Private decIva0x As Decimal
    Private decIvaNa0x As Decimal

    Private decVaIm15x As Decimal
    Private decIvaIm15x As Decimal
    Private decIvaNaIm15x As Decimal
    Private decVaIm10x As Decimal
    Private decIvaIm10x As Decimal
    Private decIvaNaIm10x As Decimal
    Private decVaIm0x As Decimal
    Private decIvaIm0x As Decimal
    ''' <summary>
    ''' VB identifiers are case-insensitive, so the capital M here is only spelling, and a field
    ''' named decIvaNaIm0x could not be declared beside it.
    ''' </summary>
    Private decIvaNaIM0x As Decimal

    Private decVaExx As Decimal
    Private decIvaExx As Decimal
    Private decIvaNaExx As Decimal
    Private decVaImExx As Decimal
    Private decIvaImExx As Decimal
    Private decIvaNaImExx As Decimal

    Private decVaTotx As Decimal
    Private decIvaTotx As Decimal
    Private decIvaNaTotx As Decimal
    Private decVaImTotx As Decimal
    Private decIvaImTotx As Decimal
    Private decIvaNaImTotx As Decimal

    Private decSubPol As Decimal
    Private decIvaPol As Decimal

    Private decPivaPrvX As Decimal

    Private decIvaDevDscx As Decimal

    Private decSubx As Decimal
    Private decPivaPrv As Decimal
    Private decTc As Decimal

    Private strDiot As String
    Private strTipTer As String
    Private strIvaZon As String
    Private strFac As String
    Private strCveDoc As String
    Private strDesc As String
    Private strTabIvaPrv As String


    Private strAnoDoc As String

    Private strArchX As String

    ''' <summary>
    ''' Two numbered groups follow the same shape, a strBDCnt name and a strcnnBDCnt name for each
    ''' number.
    ''' </summary>
    Private strBDCnt1 As String
    Private strcnnBDCnt1 As String
    Private strBDCnt2 As String
    Private strcnnBDCnt2 As String
    Private strLic As String

    Private strDescPol As String
    Private strMetPag As String
    Private strNalExt As String

    Private intAno As Integer

    ''' <summary>
    ''' The Ori and Des triplets below have the same shape, one Bco, one NomBco and one Cta field
    ''' each.
    ''' </summary>
    Private strBcoSatOri As String
    Private strNomBcoSatOri As String
    Private strCtaBcoSatOri As String

    Private strBcoSatDes As String
    Private strNomBcoSatDes As String
    Private strCtaBcoSatDes As String

    Private strRfcDes As String
    Private strFue As String

    Private strPathCfdCom As String
    Private strUuid As String
    Private strCvePol As String
    Private strRfc As String
    Private strMesOpe As String
    Private strStaUuid As String
    Private strMes As String
    Private strCtaGto As String
    Private strNomCtaGto As String
    Private bolAsig As Boolean
    Private bolStaErr As Boolean
    Private bolPro As Boolean
    Private decEjercido As Decimal
    Private decPreAdicional As Decimal

    Private decSum As Decimal
    Private decPreAnual As Decimal
    Private decPreTotal As Decimal
    Private decExedente As Decimal
    Private decNeto As Decimal
    Private decIvaGto As Decimal
    Private decPorIva As Decimal
    Private decFactor As Decimal
    Private decPreMes As Decimal
    Private decPresupuestado As Decimal
    Private decAdiMes As Decimal
    Private decAdiAnu As Decimal
    Private decIepsX As Decimal
    Private decPiepsX As Decimal
    Private decIepsPol As Decimal

    Private decPorcPag As Decimal
    Private intMes As Integer
    Private intPtr As Integer

    ''' <summary>
    ''' Four fields with an R suffix for sub, Iva, Ieps and Tot, separate from the unsuffixed and
    ''' x-suffixed amounts above.
    ''' </summary>
    Private decSubR As Decimal
    Private decIvaR As Decimal
    Private decIepsR As Decimal
    Private decTotR As Decimal

    ''' <summary>
    ''' Like the other Boolean fields, bolScan starts False until code sets it.
    ''' </summary>
    Private bolScan As Boolean
End Class
End Namespace
