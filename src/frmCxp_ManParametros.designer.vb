Imports System.Data.SqlClient

Namespace TelveNix
Partial Class frmCxp_ManParametros
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkIntCnt As System.Windows.Forms.CheckBox
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmnTipPol As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConTipPol As System.Windows.Forms.MenuItem
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents txtDig As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTca As System.Windows.Forms.TextBox
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents txtSel As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    Friend WithEvents lblSel As System.Windows.Forms.Label
    Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConSel As System.Windows.Forms.MenuItem
    Friend WithEvents fraDiasRot As System.Windows.Forms.GroupBox
    Friend WithEvents txtImp As System.Windows.Forms.TextBox
    Friend WithEvents cmbSigno As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtForFac As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkExhEdoCta As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtBan As System.Windows.Forms.TextBox
    Friend WithEvents PicLogoBanco As System.Windows.Forms.PictureBox
    Friend WithEvents cmnuConCatCen As System.Windows.Forms.MenuItem
    Friend WithEvents fraCta As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents fraCuenta As System.Windows.Forms.GroupBox
    Friend WithEvents txtCc1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCc2 As System.Windows.Forms.TextBox
    Friend WithEvents cmnuCatCta As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCatCta As System.Windows.Forms.MenuItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.TextBox
    Friend WithEvents txtPolAbo As System.Windows.Forms.TextBox
    Friend WithEvents txtPolCar As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblPolAbo As System.Windows.Forms.Label
    Friend WithEvents lblPolCar As System.Windows.Forms.Label
    Friend WithEvents cmnTipPol2 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConTipPol2 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents rad2 As System.Windows.Forms.RadioButton
    Friend WithEvents rad1 As System.Windows.Forms.RadioButton
    Friend WithEvents label25 As System.Windows.Forms.Label
    Friend WithEvents txtRec As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCancPol As System.Windows.Forms.CheckBox
    Friend WithEvents chkBorPol As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhRec As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoBorDocPag As System.Windows.Forms.CheckBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtAlm As System.Windows.Forms.TextBox
    Friend WithEvents lblAlm As System.Windows.Forms.Label
    Friend WithEvents cmnBan As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAlm As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCatCtax As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCatCtax As System.Windows.Forms.MenuItem
    Friend WithEvents chkAplIva As System.Windows.Forms.CheckBox
    Friend WithEvents chkPagCom As System.Windows.Forms.CheckBox
    Friend WithEvents chkImpPol As System.Windows.Forms.CheckBox
    Friend WithEvents chkImpRec As System.Windows.Forms.CheckBox
    Friend WithEvents chkPagMay As System.Windows.Forms.CheckBox
    Friend WithEvents chkPagMul As System.Windows.Forms.CheckBox
    Friend WithEvents chkLey As System.Windows.Forms.CheckBox
    Friend WithEvents chkLicAlt As System.Windows.Forms.CheckBox
    Friend WithEvents lblLicAlt As System.Windows.Forms.Label
    Friend WithEvents txtLicAlt As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents chkDiot As System.Windows.Forms.CheckBox
    Friend WithEvents cmnuCatCtay As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCatCtay As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCatCtaz As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCatCtaz As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCatCtag As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCatCtag As System.Windows.Forms.MenuItem
    Friend WithEvents chkFecVenc As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoValFolFis As System.Windows.Forms.CheckBox
    Friend WithEvents chkImpCom As System.Windows.Forms.CheckBox
    Friend WithEvents chkHabIva As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhDep As System.Windows.Forms.CheckBox
    Friend WithEvents chkHabFecFut As System.Windows.Forms.CheckBox
    Friend WithEvents chkValPreAnu As System.Windows.Forms.CheckBox
    Friend WithEvents chkResIva As System.Windows.Forms.CheckBox
    Friend WithEvents chkDep As System.Windows.Forms.CheckBox
    Friend WithEvents chkIvaIsr As System.Windows.Forms.CheckBox
    Friend WithEvents chkPro As System.Windows.Forms.CheckBox
    Friend WithEvents chkValPreMes As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbCtaCnt As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblDes0 As System.Windows.Forms.Label
    Friend WithEvents lblCta0 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents lbldes6 As System.Windows.Forms.Label
    Friend WithEvents lblCta6 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblDes5 As System.Windows.Forms.Label
    Friend WithEvents lblCta5 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lblDes4 As System.Windows.Forms.Label
    Friend WithEvents lblCta4 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblDes3 As System.Windows.Forms.Label
    Friend WithEvents lblCta3 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblDes2 As System.Windows.Forms.Label
    Friend WithEvents lblCta2 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblDes1 As System.Windows.Forms.Label
    Friend WithEvents lblCta1 As System.Windows.Forms.Label
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents chkFiltro As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AsignarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents panCnt As System.Windows.Forms.Panel
    Friend WithEvents lblBDCnt As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoCalc As System.Windows.Forms.CheckBox

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New SqlConnection
    Private cnnBDCxp As New SqlConnection
    Private cnnBDCnt As New SqlConnection
    Private cnnBDCntBan As New SqlConnection
    Private cnnBDCnt2 As New SqlConnection
    Private cnnBDOpeGpo As New SqlConnection
    Private cnnBDOpeSel As New SqlConnection
    Private cnnBDCntNomCta As New SqlConnection
    Private dapCxp As New SqlDataAdapter
    Private darCxp As SqlDataReader
    Private cmdCxp As New SqlCommand
    Private dapCuenta As New SqlDataAdapter
    Private cmdCuenta As New SqlCommand
    Private darCuenta As SqlDataReader
    Private strCuenta As String
    Private cmdNomCta As New SqlCommand
    Private dapNivInf As New SqlDataAdapter
    Private cmdNivInf As New SqlCommand
    Private darNivInf As SqlDataReader
    Private strNivInf As String
    Private dapCnt As New SqlDataAdapter
    Private darCnt As SqlDataReader
    Private cmdCnt As New SqlCommand
    Private dapBan As New SqlDataAdapter
    Private cmdBan As New SqlCommand
    Private darBan As SqlDataReader
    Private dasBan As New DataSet
    Private strBan As String
    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String
    Private dapSel As New SqlDataAdapter
    Private cmdSel As New SqlCommand
    Private darSel As SqlDataReader
    Private dasSel As New DataSet
    Private strSel As String
    Private dapAlm As New SqlDataAdapter
    Private cmdAlm As New SqlCommand
    Private darAlm As SqlDataReader
    Private dasAlm As New DataSet
    Private strAlm As String
    Private cmdIva As New SqlCommand
    Private darIva As SqlDataReader
    Private dasIva As New DataSet
    Private dapIva As New SqlDataAdapter
    Private strIva As String
    Private dapTipPol As New SqlDataAdapter
    Private cmdTipPol As New SqlCommand
    Private darTipPol As SqlDataReader
    Private dasTipPol As New DataSet
    Private strTipPol As String
    Private strPrm As String
    Private cmdDatos As New SqlCommand
    Private strDatos As String
    Private intColor As Integer
    Private strTip As String
    Private strVecRep As String
    Private strVecSup As String
    Private strBanco As String
    Private decIva As Decimal
    Private decTca As Decimal
    Private strCon As String
    Private strDep As String
    Private strDes As String
    Private strAlmacen As String
    Private strGpoDes As String
    Private strSelDes As String
    Private decUsoher As Decimal
    Private decInd As Decimal
    Private strClavePrm As String = "0001"
    Private strClaveCnt As String = "0001"
    Private bolExisteRegistro As Boolean
    Private bolExisteAlm As Boolean
    Private bolExisteIva As Boolean
    Private bolExisteTipPol As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteSel As Boolean
    Private bolExisteBan As Boolean
    Private intI As Integer
    Private intJ As Integer
    Private intFor As Integer
    Private strLbl As String
    Private staCnx As String
    Private strArchivo As String
    Private strPF As String
    Private strDirZalvirio As String = "\Sistemas SIERRA"
    Private strDirCxp As String = "\Cuentas Por Pagar\Reps"
    Private imgLogo As System.Drawing.Image
    Private strCtaContab As String
    Private strNomCta As String
    Private strCtaM123 As String
    Private strDesc As String
    Private strCtaContabAnt As String
    Private strCtaContabX As String
    Private strClave As String
    Private strTipoPol As String
    Private strNomTipoPol As String
    Private strVecSeg As String
    Private strMsg As String
    Private bolExisteCnt As Boolean
    Private bolExisteNivInf As Boolean
End Class
End Namespace
