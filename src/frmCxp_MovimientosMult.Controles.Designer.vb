Namespace TelveNix
Partial Public Class frmCxp_MovimientosMult
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCxp_MovimientosMult))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.lblPrv = New System.Windows.Forms.Label
        Me.txtTip = New System.Windows.Forms.TextBox
        Me.cmnuTip = New System.Windows.Forms.ContextMenu
        Me.mnuConTip = New System.Windows.Forms.MenuItem
        Me.mnuAltTip = New System.Windows.Forms.MenuItem
        Me.lblTip = New System.Windows.Forms.Label
        Me.lblDom = New System.Windows.Forms.Label
        Me.lblCiu = New System.Windows.Forms.Label
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.dtpVen = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblNat = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPrv = New System.Windows.Forms.TextBox
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu
        Me.mnuConPrv = New System.Windows.Forms.MenuItem
        Me.mnuAltPrv = New System.Windows.Forms.MenuItem
        Me.txtDoc = New System.Windows.Forms.TextBox
        Me.cmnuDoc = New System.Windows.Forms.ContextMenu
        Me.mnuConDoc = New System.Windows.Forms.MenuItem
        Me.txtImp = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblCar = New System.Windows.Forms.Label
        Me.lblAbo = New System.Windows.Forms.Label
        Me.lblSal = New System.Windows.Forms.Label
        Me.lblLim = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblDis = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtTca = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.cmbNum = New System.Windows.Forms.ComboBox
        Me.txtImpA = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtDocA = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.dtpFecA = New System.Windows.Forms.DateTimePicker
        Me.Label25 = New System.Windows.Forms.Label
        Me.dtpVenA = New System.Windows.Forms.DateTimePicker
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmbNumA = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtDesA = New System.Windows.Forms.TextBox
        Me.rad1 = New System.Windows.Forms.RadioButton
        Me.rad2 = New System.Windows.Forms.RadioButton
        Me.txtDias = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbDias = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtUuid = New System.Windows.Forms.TextBox
        Me.cmsConsFolFis = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarFolioFiscalUUIDCFDIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label29 = New System.Windows.Forms.Label
        Me.cmnConBan = New System.Windows.Forms.ContextMenu
        Me.mniConBan = New System.Windows.Forms.MenuItem
        Me.mniAltBanl = New System.Windows.Forms.MenuItem
        Me.cmnuCom = New System.Windows.Forms.ContextMenu
        Me.mnuConCom = New System.Windows.Forms.MenuItem
        Me.mnuConFacRes = New System.Windows.Forms.MenuItem
        Me.mnuConFacDet = New System.Windows.Forms.MenuItem
        Me.mnuModFacCom = New System.Windows.Forms.MenuItem
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.mnuAltIva = New System.Windows.Forms.MenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.gb2 = New System.Windows.Forms.GroupBox
        Me.gb3 = New System.Windows.Forms.GroupBox
        Me.gb1 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.panCnt = New System.Windows.Forms.Panel
        Me.lblBDCnt = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConsFolFis.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gb2.SuspendLayout()
        Me.gb3.SuspendLayout()
        Me.gb1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panCnt.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "")
        Me.imlToolBar.Images.SetKeyName(13, "")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'dtpFec
        '
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(200, 24)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de documento")
        '
        'lblPrv
        '
        Me.lblPrv.Location = New System.Drawing.Point(80, 44)
        Me.lblPrv.Name = "lblPrv"
        Me.lblPrv.Size = New System.Drawing.Size(368, 20)
        Me.lblPrv.TabIndex = 19
        Me.lblPrv.Text = "PROVEEDOR EJEMPLO SA DE CV"
        Me.lblPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPrv, "Nombre del cliente")
        '
        'txtTip
        '
        Me.txtTip.ContextMenu = Me.cmnuTip
        Me.txtTip.Location = New System.Drawing.Point(8, 24)
        Me.txtTip.MaxLength = 3
        Me.txtTip.Name = "txtTip"
        Me.txtTip.Size = New System.Drawing.Size(24, 20)
        Me.txtTip.TabIndex = 0
        Me.txtTip.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTip, "Clic derecho para consultar tipos de cargo o abono")
        '
        'cmnuTip
        '
        Me.cmnuTip.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConTip, Me.mnuAltTip})
        '
        'mnuConTip
        '
        Me.mnuConTip.Index = 0
        Me.mnuConTip.Text = "&Consultar tipos"
        '
        'mnuAltTip
        '
        Me.mnuAltTip.Index = 1
        Me.mnuAltTip.Text = "&Alta de tipos"
        '
        'lblTip
        '
        Me.lblTip.Location = New System.Drawing.Point(96, 24)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(240, 20)
        Me.lblTip.TabIndex = 15
        Me.lblTip.Text = "DES"
        Me.lblTip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblTip, "Descripción del tipo de Cargo o Abono")
        '
        'lblDom
        '
        Me.lblDom.Location = New System.Drawing.Point(80, 60)
        Me.lblDom.Name = "lblDom"
        Me.lblDom.Size = New System.Drawing.Size(368, 20)
        Me.lblDom.TabIndex = 61
        Me.lblDom.Text = "CALLE EJEMPLO 100"
        Me.lblDom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDom, "Domicilio")
        '
        'lblCiu
        '
        Me.lblCiu.Location = New System.Drawing.Point(80, 76)
        Me.lblCiu.Name = "lblCiu"
        Me.lblCiu.Size = New System.Drawing.Size(368, 19)
        Me.lblCiu.TabIndex = 62
        Me.lblCiu.Text = "CIUDAD EJEMPLO"
        Me.lblCiu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCiu, "Ciudad")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(158, 601)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(168, 27)
        Me.lblMsgBD.TabIndex = 115
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        Me.lblMsgBD.Visible = False
        '
        'dtpVen
        '
        Me.dtpVen.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVen.Location = New System.Drawing.Point(288, 24)
        Me.dtpVen.Name = "dtpVen"
        Me.dtpVen.Size = New System.Drawing.Size(88, 20)
        Me.dtpVen.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.dtpVen, "Fecha de vencimiento del primer documento")
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Documento"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Documento")
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(200, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 16)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Fecha"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Fecha de documento o pago")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(288, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 101
        Me.Label3.Text = "Vencimiento"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Fecha de vencimiento")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(96, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(240, 16)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Descripción del tipo de Cargo o Abono"
        Me.ToolTip1.SetToolTip(Me.Label1, "Descripción del tipo de Cargo o Abono")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(32, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 103
        Me.Label6.Text = "Naturaleza"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label6, "Naturaleza")
        '
        'lblNat
        '
        Me.lblNat.Location = New System.Drawing.Point(32, 24)
        Me.lblNat.Name = "lblNat"
        Me.lblNat.Size = New System.Drawing.Size(64, 20)
        Me.lblNat.TabIndex = 104
        Me.lblNat.Text = "NAT"
        Me.lblNat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNat, "Naturaleza")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(368, 16)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Descripción del movimiento"
        Me.ToolTip1.SetToolTip(Me.Label7, "Descripción del movimiento")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(120, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 103
        Me.Label8.Text = "Importe"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Importe del documento")
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.TabIndex = 100
        Me.Label5.Text = "TM"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Tipo de movimiento")
        '
        'txtPrv
        '
        Me.txtPrv.ContextMenu = Me.cmnuPrv
        Me.txtPrv.Location = New System.Drawing.Point(8, 32)
        Me.txtPrv.MaxLength = 5
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(48, 20)
        Me.txtPrv.TabIndex = 0
        Me.txtPrv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Clic derecho para consultar proveedores")
        '
        'cmnuPrv
        '
        Me.cmnuPrv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConPrv, Me.mnuAltPrv})
        '
        'mnuConPrv
        '
        Me.mnuConPrv.Index = 0
        Me.mnuConPrv.Text = "Consultar proveedores"
        '
        'mnuAltPrv
        '
        Me.mnuAltPrv.Index = 1
        Me.mnuAltPrv.Text = "&Alta de proveedores"
        '
        'txtDoc
        '
        Me.txtDoc.ContextMenu = Me.cmnuDoc
        Me.txtDoc.Location = New System.Drawing.Point(8, 24)
        Me.txtDoc.MaxLength = 12
        Me.txtDoc.Name = "txtDoc"
        Me.txtDoc.Size = New System.Drawing.Size(72, 20)
        Me.txtDoc.TabIndex = 0
        Me.txtDoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDoc, "Clic derecho para consultar documentos")
        '
        'cmnuDoc
        '
        Me.cmnuDoc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConDoc})
        '
        'mnuConDoc
        '
        Me.mnuConDoc.Index = 0
        Me.mnuConDoc.Text = "&Consultar documentos"
        '
        'txtImp
        '
        Me.txtImp.ContextMenu = Me.cmnuDoc
        Me.txtImp.Location = New System.Drawing.Point(120, 24)
        Me.txtImp.MaxLength = 12
        Me.txtImp.Name = "txtImp"
        Me.txtImp.Size = New System.Drawing.Size(80, 20)
        Me.txtImp.TabIndex = 2
        Me.txtImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtImp, "Importe del documento")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(64, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(384, 16)
        Me.Label11.TabIndex = 103
        Me.Label11.Text = "Datos generales del proveedor"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label11, "Datos generales del cliente")
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(80, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 16)
        Me.Label19.TabIndex = 115
        Me.Label19.Text = "Num"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label19, "Dias de crédito")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 104
        Me.Label12.Text = "Cargos"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label12, "Total de cargos")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(88, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 106
        Me.Label13.Text = "Abonos"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label13, "Total de abonos")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(168, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 16)
        Me.Label14.TabIndex = 108
        Me.Label14.Text = "Saldo"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label14, "Saldo actual")
        '
        'lblCar
        '
        Me.lblCar.Location = New System.Drawing.Point(8, 24)
        Me.lblCar.Name = "lblCar"
        Me.lblCar.Size = New System.Drawing.Size(80, 20)
        Me.lblCar.TabIndex = 109
        Me.lblCar.Text = "1.00"
        Me.lblCar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCar, "Total de cargos")
        '
        'lblAbo
        '
        Me.lblAbo.Location = New System.Drawing.Point(88, 24)
        Me.lblAbo.Name = "lblAbo"
        Me.lblAbo.Size = New System.Drawing.Size(80, 20)
        Me.lblAbo.TabIndex = 110
        Me.lblAbo.Text = "1.00"
        Me.lblAbo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblAbo, "Total de abonos")
        '
        'lblSal
        '
        Me.lblSal.Location = New System.Drawing.Point(168, 24)
        Me.lblSal.Name = "lblSal"
        Me.lblSal.Size = New System.Drawing.Size(80, 20)
        Me.lblSal.TabIndex = 111
        Me.lblSal.Text = "1.00"
        Me.lblSal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSal, "Saldo actual")
        '
        'lblLim
        '
        Me.lblLim.Location = New System.Drawing.Point(288, 24)
        Me.lblLim.Name = "lblLim"
        Me.lblLim.Size = New System.Drawing.Size(80, 20)
        Me.lblLim.TabIndex = 113
        Me.lblLim.Text = "1.00"
        Me.lblLim.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblLim, "Límite de crédito")
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(288, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 16)
        Me.Label22.TabIndex = 112
        Me.Label22.Text = "Limite"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label22, "Límite de crédito")
        '
        'lblDis
        '
        Me.lblDis.Location = New System.Drawing.Point(368, 24)
        Me.lblDis.Name = "lblDis"
        Me.lblDis.Size = New System.Drawing.Size(80, 20)
        Me.lblDis.TabIndex = 115
        Me.lblDis.Text = "1.00"
        Me.lblDis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDis, "Crédito disponible")
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(368, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 16)
        Me.Label24.TabIndex = 114
        Me.Label24.Text = "Disponible"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label24, "Crédito disponible")
        '
        'txtTca
        '
        Me.txtTca.ContextMenu = Me.cmnuDoc
        Me.txtTca.Location = New System.Drawing.Point(336, 24)
        Me.txtTca.MaxLength = 12
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(80, 20)
        Me.txtTca.TabIndex = 1
        Me.txtTca.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTca, "Tipo de cambio")
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(336, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.TabIndex = 106
        Me.Label15.Text = "Tipo cambio"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label15, "Importe del documento")
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(8, 64)
        Me.txtDes.MaxLength = 120
        Me.txtDes.Multiline = True
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(368, 32)
        Me.txtDes.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción del movimiento")
        '
        'cmbNum
        '
        Me.cmbNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNum.Location = New System.Drawing.Point(80, 24)
        Me.cmbNum.Name = "cmbNum"
        Me.cmbNum.Size = New System.Drawing.Size(40, 21)
        Me.cmbNum.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbNum, "Número de documentos")
        '
        'txtImpA
        '
        Me.txtImpA.Location = New System.Drawing.Point(120, 24)
        Me.txtImpA.MaxLength = 12
        Me.txtImpA.Name = "txtImpA"
        Me.txtImpA.Size = New System.Drawing.Size(80, 20)
        Me.txtImpA.TabIndex = 2
        Me.txtImpA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtImpA, "Importe del documento")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(120, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 16)
        Me.Label17.TabIndex = 119
        Me.Label17.Text = "Anticipo"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Importe del anticipo")
        '
        'txtDocA
        '
        Me.txtDocA.ContextMenu = Me.cmnuDoc
        Me.txtDocA.Location = New System.Drawing.Point(8, 24)
        Me.txtDocA.MaxLength = 12
        Me.txtDocA.Name = "txtDocA"
        Me.txtDocA.Size = New System.Drawing.Size(72, 20)
        Me.txtDocA.TabIndex = 0
        Me.txtDocA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDocA, "Clic derecho para consultar documentos")
        '
        'Label20
        '
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.Location = New System.Drawing.Point(8, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 16)
        Me.Label20.TabIndex = 121
        Me.Label20.Text = "Documento"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label20, "Documento")
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(200, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(88, 16)
        Me.Label23.TabIndex = 125
        Me.Label23.Text = "Fecha"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label23, "Fecha de documento o pago")
        '
        'dtpFecA
        '
        Me.dtpFecA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecA.Location = New System.Drawing.Point(200, 24)
        Me.dtpFecA.Name = "dtpFecA"
        Me.dtpFecA.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecA.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.dtpFecA, "Fecha de documento")
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(288, 8)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(88, 16)
        Me.Label25.TabIndex = 126
        Me.Label25.Text = "Vencimiento"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label25, "Fecha de vencimiento")
        '
        'dtpVenA
        '
        Me.dtpVenA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVenA.Location = New System.Drawing.Point(288, 24)
        Me.dtpVenA.Name = "dtpVenA"
        Me.dtpVenA.Size = New System.Drawing.Size(88, 20)
        Me.dtpVenA.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.dtpVenA, "Fecha de vencimiento")
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(80, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(40, 16)
        Me.Label27.TabIndex = 129
        Me.Label27.Text = "Num"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label27, "Dias de crédito")
        '
        'cmbNumA
        '
        Me.cmbNumA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNumA.Location = New System.Drawing.Point(80, 24)
        Me.cmbNumA.Name = "cmbNumA"
        Me.cmbNumA.Size = New System.Drawing.Size(40, 21)
        Me.cmbNumA.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbNumA, "Número de documento")
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(8, 48)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(368, 16)
        Me.Label28.TabIndex = 131
        Me.Label28.Text = "Descripción del movimiento"
        Me.ToolTip1.SetToolTip(Me.Label28, "Descripción del movimiento")
        '
        'txtDesA
        '
        Me.txtDesA.Location = New System.Drawing.Point(8, 64)
        Me.txtDesA.MaxLength = 120
        Me.txtDesA.Multiline = True
        Me.txtDesA.Name = "txtDesA"
        Me.txtDesA.Size = New System.Drawing.Size(368, 32)
        Me.txtDesA.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtDesA, "Descripción del movimiento")
        '
        'rad1
        '
        Me.rad1.Checked = True
        Me.rad1.Location = New System.Drawing.Point(8, 32)
        Me.rad1.Name = "rad1"
        Me.rad1.Size = New System.Drawing.Size(88, 16)
        Me.rad1.TabIndex = 0
        Me.rad1.TabStop = True
        Me.rad1.Text = "Dia del mes"
        Me.ToolTip1.SetToolTip(Me.rad1, "Calcular las fechas de acuerdo al dia de vencimiento")
        '
        'rad2
        '
        Me.rad2.Location = New System.Drawing.Point(152, 32)
        Me.rad2.Name = "rad2"
        Me.rad2.Size = New System.Drawing.Size(104, 16)
        Me.rad2.TabIndex = 1
        Me.rad2.Text = "Dias de crédito"
        Me.ToolTip1.SetToolTip(Me.rad2, "Calcular las fechas de acuerdo a los dias de crédito")
        '
        'txtDias
        '
        Me.txtDias.Location = New System.Drawing.Point(376, 24)
        Me.txtDias.MaxLength = 3
        Me.txtDias.Name = "txtDias"
        Me.txtDias.Size = New System.Drawing.Size(32, 20)
        Me.txtDias.TabIndex = 5
        Me.txtDias.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDias, "Dias de crédito")
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(376, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(32, 16)
        Me.Label21.TabIndex = 127
        Me.Label21.Text = "Dias"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label21, "Dias de crédito")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(376, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 16)
        Me.Label9.TabIndex = 104
        Me.Label9.Text = "Dias"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label9, "Dias de crédito")
        '
        'cmbDias
        '
        Me.cmbDias.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDias.Location = New System.Drawing.Point(376, 24)
        Me.cmbDias.Name = "cmbDias"
        Me.cmbDias.Size = New System.Drawing.Size(40, 21)
        Me.cmbDias.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cmbDias, "Número de documentos")
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(248, 16)
        Me.Label26.TabIndex = 102
        Me.Label26.Text = "Método para determinar fechas de vencimiento"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label26, "Método para determinar fechas de vencimiento en cargos múltiples")
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(8, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Prov"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Proveedor")
        '
        'txtUuid
        '
        Me.txtUuid.ContextMenuStrip = Me.cmsConsFolFis
        Me.txtUuid.Location = New System.Drawing.Point(88, 13)
        Me.txtUuid.MaxLength = 36
        Me.txtUuid.Name = "txtUuid"
        Me.txtUuid.Size = New System.Drawing.Size(232, 20)
        Me.txtUuid.TabIndex = 141
        Me.ToolTip1.SetToolTip(Me.txtUuid, "Clic derecho para consultar Folio Fiscal UUID_CFDI")
        '
        'cmsConsFolFis
        '
        Me.cmsConsFolFis.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarFolioFiscalUUIDCFDIToolStripMenuItem})
        Me.cmsConsFolFis.Name = "cmsConsFolFis"
        Me.cmsConsFolFis.Size = New System.Drawing.Size(243, 26)
        '
        'ConsultarFolioFiscalUUIDCFDIToolStripMenuItem
        '
        Me.ConsultarFolioFiscalUUIDCFDIToolStripMenuItem.Name = "ConsultarFolioFiscalUUIDCFDIToolStripMenuItem"
        Me.ConsultarFolioFiscalUUIDCFDIToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.ConsultarFolioFiscalUUIDCFDIToolStripMenuItem.Text = "&Consultar folio fiscal UUID_CFDI"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(8, 13)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(80, 20)
        Me.Label29.TabIndex = 140
        Me.Label29.Text = "Folio Fiscal"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label29, "Folio Fiscal UUID_CFDI")
        '
        'cmnConBan
        '
        Me.cmnConBan.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniConBan, Me.mniAltBanl})
        '
        'mniConBan
        '
        Me.mniConBan.Index = 0
        Me.mniConBan.Text = "&Consultar Bancos"
        '
        'mniAltBanl
        '
        Me.mniAltBanl.Index = 1
        Me.mniAltBanl.Text = "&Alta Bancos"
        '
        'cmnuCom
        '
        Me.cmnuCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCom, Me.mnuModFacCom})
        '
        'mnuConCom
        '
        Me.mnuConCom.Index = 0
        Me.mnuConCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConFacRes, Me.mnuConFacDet})
        Me.mnuConCom.Text = "&Consultar facturas"
        '
        'mnuConFacRes
        '
        Me.mnuConFacRes.Index = 0
        Me.mnuConFacRes.Text = "&Resúmen"
        '
        'mnuConFacDet
        '
        Me.mnuConFacDet.Index = 1
        Me.mnuConFacDet.Text = "&Detalle"
        '
        'mnuModFacCom
        '
        Me.mnuModFacCom.Index = 1
        Me.mnuModFacCom.Text = "&Modificar facturas"
        '
        'cmnuIva
        '
        Me.cmnuIva.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIva, Me.mnuAltIva})
        '
        'mnuConIva
        '
        Me.mnuConIva.Index = 0
        Me.mnuConIva.Text = "&Consultar tablas de iva"
        '
        'mnuAltIva
        '
        Me.mnuAltIva.Index = 1
        Me.mnuAltIva.Text = "&Alta de tablas de iva"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.gb2)
        Me.GroupBox1.Controls.Add(Me.gb3)
        Me.GroupBox1.Controls.Add(Me.lblCiu)
        Me.GroupBox1.Controls.Add(Me.lblDom)
        Me.GroupBox1.Controls.Add(Me.lblPrv)
        Me.GroupBox1.Controls.Add(Me.gb1)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(472, 531)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtUuid)
        Me.GroupBox6.Controls.Add(Me.Label29)
        Me.GroupBox6.Location = New System.Drawing.Point(16, 430)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(332, 39)
        Me.GroupBox6.TabIndex = 117
        Me.GroupBox6.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(8, 200)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(456, 8)
        Me.GroupBox2.TabIndex = 64
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblDis)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Controls.Add(Me.lblLim)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.lblSal)
        Me.GroupBox3.Controls.Add(Me.lblAbo)
        Me.GroupBox3.Controls.Add(Me.lblCar)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(456, 48)
        Me.GroupBox3.TabIndex = 63
        Me.GroupBox3.TabStop = False
        '
        'gb2
        '
        Me.gb2.Controls.Add(Me.txtTca)
        Me.gb2.Controls.Add(Me.Label15)
        Me.gb2.Controls.Add(Me.lblNat)
        Me.gb2.Controls.Add(Me.Label6)
        Me.gb2.Controls.Add(Me.Label1)
        Me.gb2.Controls.Add(Me.Label5)
        Me.gb2.Controls.Add(Me.txtTip)
        Me.gb2.Controls.Add(Me.lblTip)
        Me.gb2.Location = New System.Drawing.Point(40, 104)
        Me.gb2.Name = "gb2"
        Me.gb2.Size = New System.Drawing.Size(424, 48)
        Me.gb2.TabIndex = 1
        Me.gb2.TabStop = False
        '
        'gb3
        '
        Me.gb3.Controls.Add(Me.cmbDias)
        Me.gb3.Controls.Add(Me.Label19)
        Me.gb3.Controls.Add(Me.txtImp)
        Me.gb3.Controls.Add(Me.txtDoc)
        Me.gb3.Controls.Add(Me.Label9)
        Me.gb3.Controls.Add(Me.Label8)
        Me.gb3.Controls.Add(Me.Label2)
        Me.gb3.Controls.Add(Me.Label16)
        Me.gb3.Controls.Add(Me.dtpFec)
        Me.gb3.Controls.Add(Me.Label3)
        Me.gb3.Controls.Add(Me.dtpVen)
        Me.gb3.Controls.Add(Me.Label7)
        Me.gb3.Controls.Add(Me.txtDes)
        Me.gb3.Controls.Add(Me.cmbNum)
        Me.gb3.Location = New System.Drawing.Point(16, 323)
        Me.gb3.Name = "gb3"
        Me.gb3.Size = New System.Drawing.Size(448, 104)
        Me.gb3.TabIndex = 3
        Me.gb3.TabStop = False
        '
        'gb1
        '
        Me.gb1.Controls.Add(Me.Label10)
        Me.gb1.Controls.Add(Me.Label4)
        Me.gb1.Controls.Add(Me.Label18)
        Me.gb1.Controls.Add(Me.txtPrv)
        Me.gb1.Controls.Add(Me.Label11)
        Me.gb1.Location = New System.Drawing.Point(8, 8)
        Me.gb1.Name = "gb1"
        Me.gb1.Size = New System.Drawing.Size(456, 96)
        Me.gb1.TabIndex = 0
        Me.gb1.TabStop = False
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label10.Location = New System.Drawing.Point(208, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.TabIndex = 64
        Me.Label10.Text = "Cliente"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(64, 32)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(384, 56)
        Me.Label18.TabIndex = 63
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.txtDesA)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.txtDocA)
        Me.GroupBox4.Controls.Add(Me.txtImpA)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.dtpFecA)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.dtpVenA)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.cmbNumA)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.txtDias)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 216)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(448, 104)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.rad2)
        Me.GroupBox5.Controls.Add(Me.rad1)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 469)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(264, 56)
        Me.GroupBox5.TabIndex = 116
        Me.GroupBox5.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(720, 664)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 116
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Interfase con Base de Datos de Contabilidad")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ImprimirToolStripButton, Me.ToolStripSeparator3, Me.ToolStripSeparator2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(486, 44)
        Me.ToolStrip1.TabIndex = 225
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NuevoToolStripButton.ToolTipText = "Nuevo agente"
        '
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 606)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 229
        Me.PicLogo.TabStop = False
        '
        'panCnt
        '
        Me.panCnt.Controls.Add(Me.lblBDCnt)
        Me.panCnt.Controls.Add(Me.PictureBox2)
        Me.panCnt.Location = New System.Drawing.Point(432, 584)
        Me.panCnt.Name = "panCnt"
        Me.panCnt.Size = New System.Drawing.Size(48, 45)
        Me.panCnt.TabIndex = 230
        '
        'lblBDCnt
        '
        Me.lblBDCnt.Location = New System.Drawing.Point(1, 3)
        Me.lblBDCnt.Name = "lblBDCnt"
        Me.lblBDCnt.Size = New System.Drawing.Size(46, 16)
        Me.lblBDCnt.TabIndex = 45
        Me.lblBDCnt.Text = "BDCnt"
        Me.lblBDCnt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblBDCnt, "Base de datos de contabilidad")
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(12, 19)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 44
        Me.PictureBox2.TabStop = False
        '
        'frmCxp_MovimientosMult
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(486, 632)
        Me.Controls.Add(Me.panCnt)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCxp_MovimientosMult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Cuentas por Pagar - Registrar Abonos Mútiples"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConsFolFis.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.gb2.ResumeLayout(False)
        Me.gb2.PerformLayout()
        Me.gb3.ResumeLayout(False)
        Me.gb3.PerformLayout()
        Me.gb1.ResumeLayout(False)
        Me.gb1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panCnt.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
End Class
End Namespace
