Namespace TelveNix
Partial Class frmCxp_ManParametros
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCxp_ManParametros))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkIntCnt = New System.Windows.Forms.CheckBox
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.cmnuConGpo = New System.Windows.Forms.ContextMenu
        Me.cmnuGpo = New System.Windows.Forms.MenuItem
        Me.txtSel = New System.Windows.Forms.TextBox
        Me.cmnuSel = New System.Windows.Forms.ContextMenu
        Me.mnuConSel = New System.Windows.Forms.MenuItem
        Me.lblGpo = New System.Windows.Forms.Label
        Me.lblSel = New System.Windows.Forms.Label
        Me.txtImp = New System.Windows.Forms.TextBox
        Me.cmbSigno = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtForFac = New System.Windows.Forms.TextBox
        Me.chkExhEdoCta = New System.Windows.Forms.CheckBox
        Me.txtBan = New System.Windows.Forms.TextBox
        Me.cmnBan = New System.Windows.Forms.ContextMenu
        Me.cmnuConCatCen = New System.Windows.Forms.MenuItem
        Me.lblDesc = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtCc1 = New System.Windows.Forms.TextBox
        Me.cmnuCatCta = New System.Windows.Forms.ContextMenu
        Me.mnuConCatCta = New System.Windows.Forms.MenuItem
        Me.txtCc4 = New System.Windows.Forms.TextBox
        Me.txtCc3 = New System.Windows.Forms.TextBox
        Me.txtCc2 = New System.Windows.Forms.TextBox
        Me.txtPolAbo = New System.Windows.Forms.TextBox
        Me.cmnTipPol = New System.Windows.Forms.ContextMenu
        Me.cmnuConTipPol = New System.Windows.Forms.MenuItem
        Me.lblPolAbo = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtIva = New System.Windows.Forms.TextBox
        Me.txtPolCar = New System.Windows.Forms.TextBox
        Me.cmnTipPol2 = New System.Windows.Forms.ContextMenu
        Me.mnuConTipPol2 = New System.Windows.Forms.MenuItem
        Me.lblPolCar = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.rad2 = New System.Windows.Forms.RadioButton
        Me.rad1 = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.label25 = New System.Windows.Forms.Label
        Me.txtRec = New System.Windows.Forms.TextBox
        Me.chkCancPol = New System.Windows.Forms.CheckBox
        Me.chkBorPol = New System.Windows.Forms.CheckBox
        Me.chkExhRec = New System.Windows.Forms.CheckBox
        Me.chkNoBorDocPag = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtAlm = New System.Windows.Forms.TextBox
        Me.cmnuAlm = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuAltAlm = New System.Windows.Forms.MenuItem
        Me.lblAlm = New System.Windows.Forms.Label
        Me.chkAplIva = New System.Windows.Forms.CheckBox
        Me.chkPagCom = New System.Windows.Forms.CheckBox
        Me.chkImpPol = New System.Windows.Forms.CheckBox
        Me.chkImpRec = New System.Windows.Forms.CheckBox
        Me.chkPagMay = New System.Windows.Forms.CheckBox
        Me.chkPagMul = New System.Windows.Forms.CheckBox
        Me.chkLey = New System.Windows.Forms.CheckBox
        Me.chkLicAlt = New System.Windows.Forms.CheckBox
        Me.lblLicAlt = New System.Windows.Forms.Label
        Me.txtLicAlt = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.chkDiot = New System.Windows.Forms.CheckBox
        Me.chkNoCalc = New System.Windows.Forms.CheckBox
        Me.chkFecVenc = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkNoValFolFis = New System.Windows.Forms.CheckBox
        Me.chkImpCom = New System.Windows.Forms.CheckBox
        Me.chkHabIva = New System.Windows.Forms.CheckBox
        Me.chkExhDep = New System.Windows.Forms.CheckBox
        Me.chkHabFecFut = New System.Windows.Forms.CheckBox
        Me.chkValPreAnu = New System.Windows.Forms.CheckBox
        Me.chkResIva = New System.Windows.Forms.CheckBox
        Me.chkDep = New System.Windows.Forms.CheckBox
        Me.chkIvaIsr = New System.Windows.Forms.CheckBox
        Me.chkPro = New System.Windows.Forms.CheckBox
        Me.chkValPreMes = New System.Windows.Forms.CheckBox
        Me.lblCta0 = New System.Windows.Forms.Label
        Me.lblDes0 = New System.Windows.Forms.Label
        Me.lblDes1 = New System.Windows.Forms.Label
        Me.lblCta1 = New System.Windows.Forms.Label
        Me.lblDes2 = New System.Windows.Forms.Label
        Me.lblCta2 = New System.Windows.Forms.Label
        Me.lblDes3 = New System.Windows.Forms.Label
        Me.lblCta3 = New System.Windows.Forms.Label
        Me.lblDes4 = New System.Windows.Forms.Label
        Me.lblCta4 = New System.Windows.Forms.Label
        Me.lblDes5 = New System.Windows.Forms.Label
        Me.lblCta5 = New System.Windows.Forms.Label
        Me.lbldes6 = New System.Windows.Forms.Label
        Me.lblCta6 = New System.Windows.Forms.Label
        Me.chkFiltro = New System.Windows.Forms.CheckBox
        Me.lblBDCnt = New System.Windows.Forms.Label
        Me.cmnuCatCtax = New System.Windows.Forms.ContextMenu
        Me.mnuConCatCtax = New System.Windows.Forms.MenuItem
        Me.cmnuCatCtay = New System.Windows.Forms.ContextMenu
        Me.mnuConCatCtay = New System.Windows.Forms.MenuItem
        Me.cmnuCatCtaz = New System.Windows.Forms.ContextMenu
        Me.mnuConCatCtaz = New System.Windows.Forms.MenuItem
        Me.cmnuCatCtag = New System.Windows.Forms.ContextMenu
        Me.mnuConCatCtag = New System.Windows.Forms.MenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTca = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDig = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.fraDiasRot = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.fraCta = New System.Windows.Forms.GroupBox
        Me.fraCuenta = New System.Windows.Forms.GroupBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmbCtaCnt = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.panCnt = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.PicLogoBanco = New System.Windows.Forms.PictureBox
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.AsignarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.fraDiasRot.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.fraCta.SuspendLayout()
        Me.fraCuenta.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.panCnt.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogoBanco, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkIntCnt
        '
        Me.chkIntCnt.AutoSize = True
        Me.chkIntCnt.ForeColor = System.Drawing.Color.Red
        Me.chkIntCnt.Location = New System.Drawing.Point(8, 63)
        Me.chkIntCnt.Name = "chkIntCnt"
        Me.chkIntCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIntCnt.Size = New System.Drawing.Size(172, 17)
        Me.chkIntCnt.TabIndex = 0
        Me.chkIntCnt.Text = "Activar interfase a Contabilidad"
        Me.ToolTip1.SetToolTip(Me.chkIntCnt, "Activar interfase a Contabilidad")
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(216, 511)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(160, 28)
        Me.lblMsgBD.TabIndex = 117
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        Me.lblMsgBD.Visible = False
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuConGpo
        Me.txtGpo.Location = New System.Drawing.Point(96, 56)
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(24, 20)
        Me.txtGpo.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'cmnuConGpo
        '
        Me.cmnuConGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuGpo})
        '
        'cmnuGpo
        '
        Me.cmnuGpo.Index = 0
        Me.cmnuGpo.Text = "&Consultar grupos"
        '
        'txtSel
        '
        Me.txtSel.ContextMenu = Me.cmnuSel
        Me.txtSel.Location = New System.Drawing.Point(96, 76)
        Me.txtSel.MaxLength = 3
        Me.txtSel.Name = "txtSel"
        Me.txtSel.Size = New System.Drawing.Size(24, 20)
        Me.txtSel.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtSel, "Clic derecho para consultar selecciones")
        '
        'cmnuSel
        '
        Me.cmnuSel.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConSel})
        '
        'mnuConSel
        '
        Me.mnuConSel.Index = 0
        Me.mnuConSel.Text = "&Consultar selecciones"
        '
        'lblGpo
        '
        Me.lblGpo.Location = New System.Drawing.Point(120, 56)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(248, 20)
        Me.lblGpo.TabIndex = 76
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Descirpción del grupo")
        '
        'lblSel
        '
        Me.lblSel.Location = New System.Drawing.Point(120, 76)
        Me.lblSel.Name = "lblSel"
        Me.lblSel.Size = New System.Drawing.Size(248, 20)
        Me.lblSel.TabIndex = 77
        Me.lblSel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSel, "Descripción de la selección")
        '
        'txtImp
        '
        Me.txtImp.Location = New System.Drawing.Point(48, 24)
        Me.txtImp.MaxLength = 12
        Me.txtImp.Name = "txtImp"
        Me.txtImp.Size = New System.Drawing.Size(80, 20)
        Me.txtImp.TabIndex = 1
        Me.txtImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtImp, "Importe a filtrar")
        '
        'cmbSigno
        '
        Me.cmbSigno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSigno.ItemHeight = 13
        Me.cmbSigno.Items.AddRange(New Object() {"", ">", "<", "=", ">=", "<="})
        Me.cmbSigno.Location = New System.Drawing.Point(8, 24)
        Me.cmbSigno.Name = "cmbSigno"
        Me.cmbSigno.Size = New System.Drawing.Size(40, 21)
        Me.cmbSigno.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbSigno, "Signo de comparación")
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(8, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(120, 16)
        Me.Label33.TabIndex = 150
        Me.Label33.Text = "Filtrar por Saldo"
        Me.ToolTip1.SetToolTip(Me.Label33, "Filtrar por saldo")
        '
        'txtForFac
        '
        Me.txtForFac.Location = New System.Drawing.Point(96, 96)
        Me.txtForFac.MaxLength = 3
        Me.txtForFac.Name = "txtForFac"
        Me.txtForFac.Size = New System.Drawing.Size(24, 20)
        Me.txtForFac.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtForFac, "Formato de Estado de Cuenta")
        '
        'chkExhEdoCta
        '
        Me.chkExhEdoCta.AutoSize = True
        Me.chkExhEdoCta.Location = New System.Drawing.Point(8, 16)
        Me.chkExhEdoCta.Name = "chkExhEdoCta"
        Me.chkExhEdoCta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExhEdoCta.Size = New System.Drawing.Size(227, 17)
        Me.chkExhEdoCta.TabIndex = 26
        Me.chkExhEdoCta.Text = "Exhibir estado de cuenta, antes de imprimir"
        Me.ToolTip1.SetToolTip(Me.chkExhEdoCta, "Exhibir estado de cuenta, antes de imprimir")
        '
        'txtBan
        '
        Me.txtBan.ContextMenu = Me.cmnBan
        Me.txtBan.Location = New System.Drawing.Point(96, 136)
        Me.txtBan.MaxLength = 2
        Me.txtBan.Name = "txtBan"
        Me.txtBan.Size = New System.Drawing.Size(24, 20)
        Me.txtBan.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtBan, "Clic derecho para consultar bancos")
        '
        'cmnBan
        '
        Me.cmnBan.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConCatCen})
        '
        'cmnuConCatCen
        '
        Me.cmnuConCatCen.Index = 0
        Me.cmnuConCatCen.Text = "&Consultar bancos"
        '
        'lblDesc
        '
        Me.lblDesc.Location = New System.Drawing.Point(152, 28)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(264, 20)
        Me.lblDesc.TabIndex = 64
        Me.lblDesc.Text = "IVA"
        Me.lblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesc, "Cuenta contable de Iva acreditable sobre compras")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(144, 16)
        Me.Label10.TabIndex = 63
        Me.Label10.Text = "Cuenta Contable "
        Me.ToolTip1.SetToolTip(Me.Label10, "Cuenta contable de Iva")
        '
        'txtCc1
        '
        Me.txtCc1.ContextMenu = Me.cmnuCatCta
        Me.txtCc1.Location = New System.Drawing.Point(8, 8)
        Me.txtCc1.MaxLength = 4
        Me.txtCc1.Name = "txtCc1"
        Me.txtCc1.Size = New System.Drawing.Size(32, 20)
        Me.txtCc1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCc1, "Clic derecho para consultar cuentas")
        '
        'cmnuCatCta
        '
        Me.cmnuCatCta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCatCta})
        '
        'mnuConCatCta
        '
        Me.mnuConCatCta.Index = 0
        Me.mnuConCatCta.Text = "&Consultar catálogo de cuentas"
        '
        'txtCc4
        '
        Me.txtCc4.Location = New System.Drawing.Point(104, 8)
        Me.txtCc4.MaxLength = 4
        Me.txtCc4.Name = "txtCc4"
        Me.txtCc4.Size = New System.Drawing.Size(32, 20)
        Me.txtCc4.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtCc4, "SubCuenta3")
        '
        'txtCc3
        '
        Me.txtCc3.Location = New System.Drawing.Point(72, 8)
        Me.txtCc3.MaxLength = 4
        Me.txtCc3.Name = "txtCc3"
        Me.txtCc3.Size = New System.Drawing.Size(32, 20)
        Me.txtCc3.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtCc3, "SubCuenta2")
        '
        'txtCc2
        '
        Me.txtCc2.Location = New System.Drawing.Point(40, 8)
        Me.txtCc2.MaxLength = 4
        Me.txtCc2.Name = "txtCc2"
        Me.txtCc2.Size = New System.Drawing.Size(32, 20)
        Me.txtCc2.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCc2, "SubCuenta1")
        '
        'txtPolAbo
        '
        Me.txtPolAbo.ContextMenu = Me.cmnTipPol
        Me.txtPolAbo.Location = New System.Drawing.Point(96, 176)
        Me.txtPolAbo.MaxLength = 2
        Me.txtPolAbo.Name = "txtPolAbo"
        Me.txtPolAbo.Size = New System.Drawing.Size(24, 20)
        Me.txtPolAbo.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtPolAbo, "Clic derecho para consultar tipos de póliza")
        '
        'cmnTipPol
        '
        Me.cmnTipPol.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuConTipPol})
        '
        'cmnuConTipPol
        '
        Me.cmnuConTipPol.Index = 0
        Me.cmnuConTipPol.Text = "&Consultar tipos de póliza"
        '
        'lblPolAbo
        '
        Me.lblPolAbo.Location = New System.Drawing.Point(120, 176)
        Me.lblPolAbo.Name = "lblPolAbo"
        Me.lblPolAbo.Size = New System.Drawing.Size(208, 20)
        Me.lblPolAbo.TabIndex = 107
        Me.lblPolAbo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPolAbo, "Descripción del tipo de póliza de egresos.  Cargo. Pago a proveedores.")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 176)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(88, 20)
        Me.Label8.TabIndex = 106
        Me.Label8.Text = "Póliza Egresos"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label8, "Tipo de póliza de egresos.  Cargo. Pago a proveedores.")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 196)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 20)
        Me.Label9.TabIndex = 109
        Me.Label9.Text = "Iva %"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label9, "Porcentaje de iva para aplicación contable")
        '
        'txtIva
        '
        Me.txtIva.Location = New System.Drawing.Point(96, 196)
        Me.txtIva.MaxLength = 7
        Me.txtIva.Name = "txtIva"
        Me.txtIva.Size = New System.Drawing.Size(48, 20)
        Me.txtIva.TabIndex = 7
        Me.txtIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIva, "Porcentaje de iva para aplicación contable")
        '
        'txtPolCar
        '
        Me.txtPolCar.ContextMenu = Me.cmnTipPol2
        Me.txtPolCar.Location = New System.Drawing.Point(96, 156)
        Me.txtPolCar.MaxLength = 2
        Me.txtPolCar.Name = "txtPolCar"
        Me.txtPolCar.Size = New System.Drawing.Size(24, 20)
        Me.txtPolCar.TabIndex = 110
        Me.ToolTip1.SetToolTip(Me.txtPolCar, "Clic derecho para consultar tipos de póliza")
        '
        'cmnTipPol2
        '
        Me.cmnTipPol2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConTipPol2})
        '
        'mnuConTipPol2
        '
        Me.mnuConTipPol2.Index = 0
        Me.mnuConTipPol2.Text = "&Consultar tipos de póliza"
        '
        'lblPolCar
        '
        Me.lblPolCar.Location = New System.Drawing.Point(120, 156)
        Me.lblPolCar.Name = "lblPolCar"
        Me.lblPolCar.Size = New System.Drawing.Size(208, 20)
        Me.lblPolCar.TabIndex = 112
        Me.lblPolCar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPolCar, "Descripción del tipo de póliza de compras.  Abonos.")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 156)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 20)
        Me.Label12.TabIndex = 111
        Me.Label12.Text = "Póliza Compras"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label12, "Tipo de póliza de compras.  Abono.")
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(8, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(191, 16)
        Me.Label26.TabIndex = 102
        Me.Label26.Text = "Método para fechas de vencimiento"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label26, "Método para determinar fechas de vencimiento en cargos múltiples")
        '
        'rad2
        '
        Me.rad2.Location = New System.Drawing.Point(96, 26)
        Me.rad2.Name = "rad2"
        Me.rad2.Size = New System.Drawing.Size(104, 16)
        Me.rad2.TabIndex = 3
        Me.rad2.Text = "Días de crédito"
        Me.ToolTip1.SetToolTip(Me.rad2, "Calcular las fechas de acuerdo a los días de crédito")
        '
        'rad1
        '
        Me.rad1.Checked = True
        Me.rad1.Location = New System.Drawing.Point(8, 26)
        Me.rad1.Name = "rad1"
        Me.rad1.Size = New System.Drawing.Size(88, 16)
        Me.rad1.TabIndex = 0
        Me.rad1.TabStop = True
        Me.rad1.Text = "Dia del mes"
        Me.ToolTip1.SetToolTip(Me.rad1, "Calcular las fechas de acuerdo al dia de vencimiento")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 20)
        Me.Label3.TabIndex = 79
        Me.Label3.Text = "Edo de Cta"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label3, "Estado de cuenta")
        '
        'label25
        '
        Me.label25.Location = New System.Drawing.Point(8, 116)
        Me.label25.Name = "label25"
        Me.label25.Size = New System.Drawing.Size(88, 20)
        Me.label25.TabIndex = 119
        Me.label25.Text = "Recibo"
        Me.label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.label25, "Recibo")
        '
        'txtRec
        '
        Me.txtRec.Location = New System.Drawing.Point(96, 116)
        Me.txtRec.MaxLength = 3
        Me.txtRec.Name = "txtRec"
        Me.txtRec.Size = New System.Drawing.Size(24, 20)
        Me.txtRec.TabIndex = 118
        Me.ToolTip1.SetToolTip(Me.txtRec, "Formato de Recibo de Abonos")
        '
        'chkCancPol
        '
        Me.chkCancPol.AutoSize = True
        Me.chkCancPol.Location = New System.Drawing.Point(8, 64)
        Me.chkCancPol.Name = "chkCancPol"
        Me.chkCancPol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCancPol.Size = New System.Drawing.Size(230, 17)
        Me.chkCancPol.TabIndex = 44
        Me.chkCancPol.Text = "Cancelar póliza contable, al borrar facturas."
        Me.ToolTip1.SetToolTip(Me.chkCancPol, "Cancelar póliza contable automáticamente, al borrar facturas.")
        '
        'chkBorPol
        '
        Me.chkBorPol.AutoSize = True
        Me.chkBorPol.Location = New System.Drawing.Point(8, 48)
        Me.chkBorPol.Name = "chkBorPol"
        Me.chkBorPol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBorPol.Size = New System.Drawing.Size(230, 17)
        Me.chkBorPol.TabIndex = 43
        Me.chkBorPol.Text = "Borrar póliza contable, al cancelar facturas."
        Me.ToolTip1.SetToolTip(Me.chkBorPol, "Borrar póliza contable automáticamente, al cancelar facturas.")
        '
        'chkExhRec
        '
        Me.chkExhRec.AutoSize = True
        Me.chkExhRec.Location = New System.Drawing.Point(8, 32)
        Me.chkExhRec.Name = "chkExhRec"
        Me.chkExhRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExhRec.Size = New System.Drawing.Size(211, 17)
        Me.chkExhRec.TabIndex = 45
        Me.chkExhRec.Text = "Exhibir recibo y póliza, antes de imprimir"
        Me.ToolTip1.SetToolTip(Me.chkExhRec, "Exhibir recibo y póliza, antes de imprimir")
        '
        'chkNoBorDocPag
        '
        Me.chkNoBorDocPag.AutoSize = True
        Me.chkNoBorDocPag.Location = New System.Drawing.Point(8, 80)
        Me.chkNoBorDocPag.Name = "chkNoBorDocPag"
        Me.chkNoBorDocPag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoBorDocPag.Size = New System.Drawing.Size(267, 17)
        Me.chkNoBorDocPag.TabIndex = 46
        Me.chkNoBorDocPag.Text = "No borrar documentos pagados, en el Cierre Anual."
        Me.ToolTip1.SetToolTip(Me.chkNoBorDocPag, "No borrar documentos pagados, en el Cierre Anual.")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 216)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 20)
        Me.Label11.TabIndex = 121
        Me.Label11.Text = "Almacén"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label11, "Banco")
        '
        'txtAlm
        '
        Me.txtAlm.ContextMenu = Me.cmnuAlm
        Me.txtAlm.Location = New System.Drawing.Point(96, 216)
        Me.txtAlm.MaxLength = 3
        Me.txtAlm.Name = "txtAlm"
        Me.txtAlm.Size = New System.Drawing.Size(24, 20)
        Me.txtAlm.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtAlm, "Clic derecho para consultar almacenes.")
        '
        'cmnuAlm
        '
        Me.cmnuAlm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.mnuAltAlm})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "&Consultar almacenes"
        '
        'mnuAltAlm
        '
        Me.mnuAltAlm.Index = 1
        Me.mnuAltAlm.Text = "&Alta de almacenes"
        '
        'lblAlm
        '
        Me.lblAlm.Location = New System.Drawing.Point(120, 216)
        Me.lblAlm.Name = "lblAlm"
        Me.lblAlm.Size = New System.Drawing.Size(240, 20)
        Me.lblAlm.TabIndex = 122
        Me.lblAlm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblAlm, "Descripción del almacén")
        '
        'chkAplIva
        '
        Me.chkAplIva.AutoSize = True
        Me.chkAplIva.Location = New System.Drawing.Point(8, 96)
        Me.chkAplIva.Name = "chkAplIva"
        Me.chkAplIva.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAplIva.Size = New System.Drawing.Size(211, 17)
        Me.chkAplIva.TabIndex = 47
        Me.chkAplIva.Text = "Crear aplicación de iva al aplicar pagos"
        Me.ToolTip1.SetToolTip(Me.chkAplIva, "Crear aplicación de iva al aplicar pagos")
        '
        'chkPagCom
        '
        Me.chkPagCom.AutoSize = True
        Me.chkPagCom.Location = New System.Drawing.Point(8, 112)
        Me.chkPagCom.Name = "chkPagCom"
        Me.chkPagCom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPagCom.Size = New System.Drawing.Size(178, 17)
        Me.chkPagCom.TabIndex = 48
        Me.chkPagCom.Text = "Pago de documentos completos"
        Me.ToolTip1.SetToolTip(Me.chkPagCom, "Pago de documentos completos")
        '
        'chkImpPol
        '
        Me.chkImpPol.AutoSize = True
        Me.chkImpPol.Location = New System.Drawing.Point(8, 128)
        Me.chkImpPol.Name = "chkImpPol"
        Me.chkImpPol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkImpPol.Size = New System.Drawing.Size(247, 17)
        Me.chkImpPol.TabIndex = 49
        Me.chkImpPol.Text = "Imprimir póliza contable al registrar movimientos"
        Me.ToolTip1.SetToolTip(Me.chkImpPol, "Imprimir póliza contable al registrar movimientos")
        '
        'chkImpRec
        '
        Me.chkImpRec.AutoSize = True
        Me.chkImpRec.Location = New System.Drawing.Point(8, 144)
        Me.chkImpRec.Name = "chkImpRec"
        Me.chkImpRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkImpRec.Size = New System.Drawing.Size(179, 17)
        Me.chkImpRec.TabIndex = 50
        Me.chkImpRec.Text = "Imprimir recibo al registrar pagos."
        Me.ToolTip1.SetToolTip(Me.chkImpRec, "Imprimir recibo al registrar pagos.")
        '
        'chkPagMay
        '
        Me.chkPagMay.AutoSize = True
        Me.chkPagMay.Location = New System.Drawing.Point(8, 160)
        Me.chkPagMay.Name = "chkPagMay"
        Me.chkPagMay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPagMay.Size = New System.Drawing.Size(217, 17)
        Me.chkPagMay.TabIndex = 51
        Me.chkPagMay.Text = "No permitir pagos mayores al documento"
        Me.ToolTip1.SetToolTip(Me.chkPagMay, "No permitir pagos mayores al documento")
        '
        'chkPagMul
        '
        Me.chkPagMul.AutoSize = True
        Me.chkPagMul.Checked = True
        Me.chkPagMul.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPagMul.Enabled = False
        Me.chkPagMul.Location = New System.Drawing.Point(8, 176)
        Me.chkPagMul.Name = "chkPagMul"
        Me.chkPagMul.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPagMul.Size = New System.Drawing.Size(208, 17)
        Me.chkPagMul.TabIndex = 52
        Me.chkPagMul.Text = "Habilitar pago de mútiples documentos"
        Me.ToolTip1.SetToolTip(Me.chkPagMul, "Habilitar pago de mútiples documentos")
        '
        'chkLey
        '
        Me.chkLey.AutoSize = True
        Me.chkLey.Location = New System.Drawing.Point(8, 192)
        Me.chkLey.Name = "chkLey"
        Me.chkLey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLey.Size = New System.Drawing.Size(119, 17)
        Me.chkLey.TabIndex = 59
        Me.chkLey.Text = "Leyenda en dólares"
        Me.ToolTip1.SetToolTip(Me.chkLey, "Leyenda en dólares")
        '
        'chkLicAlt
        '
        Me.chkLicAlt.Location = New System.Drawing.Point(344, 196)
        Me.chkLicAlt.Name = "chkLicAlt"
        Me.chkLicAlt.Size = New System.Drawing.Size(16, 24)
        Me.chkLicAlt.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.chkLicAlt, "Licencia alterna.  Comunicarse a diferente BD de operación.")
        '
        'lblLicAlt
        '
        Me.lblLicAlt.Location = New System.Drawing.Point(192, 196)
        Me.lblLicAlt.Name = "lblLicAlt"
        Me.lblLicAlt.Size = New System.Drawing.Size(40, 20)
        Me.lblLicAlt.TabIndex = 125
        Me.lblLicAlt.Text = "Lic Alt"
        Me.lblLicAlt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblLicAlt, "Licencia alterna.  Comunicarse a diferente BD de operación.")
        Me.lblLicAlt.Visible = False
        '
        'txtLicAlt
        '
        Me.txtLicAlt.Location = New System.Drawing.Point(232, 196)
        Me.txtLicAlt.MaxLength = 6
        Me.txtLicAlt.Name = "txtLicAlt"
        Me.txtLicAlt.Size = New System.Drawing.Size(48, 20)
        Me.txtLicAlt.TabIndex = 124
        Me.ToolTip1.SetToolTip(Me.txtLicAlt, "Licencia alterna.  Comunicarse a diferente BD de operación.")
        Me.txtLicAlt.Visible = False
        '
        'chkDiot
        '
        Me.chkDiot.AutoSize = True
        Me.chkDiot.ForeColor = System.Drawing.Color.Red
        Me.chkDiot.Location = New System.Drawing.Point(8, 47)
        Me.chkDiot.Name = "chkDiot"
        Me.chkDiot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDiot.Size = New System.Drawing.Size(105, 17)
        Me.chkDiot.TabIndex = 29
        Me.chkDiot.Text = "Registrar en Diot"
        Me.ToolTip1.SetToolTip(Me.chkDiot, "Registrar en Diot")
        '
        'chkNoCalc
        '
        Me.chkNoCalc.AutoSize = True
        Me.chkNoCalc.Location = New System.Drawing.Point(8, 336)
        Me.chkNoCalc.Name = "chkNoCalc"
        Me.chkNoCalc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoCalc.Size = New System.Drawing.Size(154, 17)
        Me.chkNoCalc.TabIndex = 62
        Me.chkNoCalc.Text = "No calcular saldos al entrar"
        Me.ToolTip1.SetToolTip(Me.chkNoCalc, "No calcular saldos al entrar")
        '
        'chkFecVenc
        '
        Me.chkFecVenc.AutoSize = True
        Me.chkFecVenc.Location = New System.Drawing.Point(8, 352)
        Me.chkFecVenc.Name = "chkFecVenc"
        Me.chkFecVenc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFecVenc.Size = New System.Drawing.Size(210, 17)
        Me.chkFecVenc.TabIndex = 63
        Me.chkFecVenc.Text = "Permitir modificar fecha de vencimiento"
        Me.ToolTip1.SetToolTip(Me.chkFecVenc, "Permitir modificar fecha de vencimiento, al modificar documentos creados desde co" & _
                "mpras ")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(152, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(264, 16)
        Me.Label7.TabIndex = 65
        Me.Label7.Text = "Iva acreditable (compras)"
        Me.ToolTip1.SetToolTip(Me.Label7, "Iva acreditable sobre compras")
        '
        'chkNoValFolFis
        '
        Me.chkNoValFolFis.AutoSize = True
        Me.chkNoValFolFis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoValFolFis.Location = New System.Drawing.Point(8, 208)
        Me.chkNoValFolFis.Name = "chkNoValFolFis"
        Me.chkNoValFolFis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoValFolFis.Size = New System.Drawing.Size(129, 17)
        Me.chkNoValFolFis.TabIndex = 70
        Me.chkNoValFolFis.Text = "No validar Folio Fiscal"
        Me.ToolTip1.SetToolTip(Me.chkNoValFolFis, "Permitir crear documentos XML sin validar información")
        '
        'chkImpCom
        '
        Me.chkImpCom.AutoSize = True
        Me.chkImpCom.Location = New System.Drawing.Point(8, 224)
        Me.chkImpCom.Name = "chkImpCom"
        Me.chkImpCom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkImpCom.Size = New System.Drawing.Size(214, 17)
        Me.chkImpCom.TabIndex = 71
        Me.chkImpCom.Text = "Imprimir documento al registrar compras."
        Me.ToolTip1.SetToolTip(Me.chkImpCom, "Imprimir documento al registrar compras.")
        '
        'chkHabIva
        '
        Me.chkHabIva.AutoSize = True
        Me.chkHabIva.Location = New System.Drawing.Point(8, 240)
        Me.chkHabIva.Name = "chkHabIva"
        Me.chkHabIva.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHabIva.Size = New System.Drawing.Size(241, 17)
        Me.chkHabIva.TabIndex = 72
        Me.chkHabIva.Text = "Habilitar modificar iva al registrar movimientos."
        Me.ToolTip1.SetToolTip(Me.chkHabIva, "Habilitar modificar iva al registrar movimientos.")
        '
        'chkExhDep
        '
        Me.chkExhDep.AutoSize = True
        Me.chkExhDep.Location = New System.Drawing.Point(8, 368)
        Me.chkExhDep.Name = "chkExhDep"
        Me.chkExhDep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExhDep.Size = New System.Drawing.Size(263, 17)
        Me.chkExhDep.TabIndex = 64
        Me.chkExhDep.Text = "Exhibir departamentos al asignar cuenta de gastos"
        Me.ToolTip1.SetToolTip(Me.chkExhDep, "Exhibir departamentos al asignar cuenta de gastos")
        '
        'chkHabFecFut
        '
        Me.chkHabFecFut.AutoSize = True
        Me.chkHabFecFut.Location = New System.Drawing.Point(8, 256)
        Me.chkHabFecFut.Name = "chkHabFecFut"
        Me.chkHabFecFut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHabFecFut.Size = New System.Drawing.Size(245, 17)
        Me.chkHabFecFut.TabIndex = 73
        Me.chkHabFecFut.Text = "Habilitar fecha futura en movimientos de cargo"
        Me.ToolTip1.SetToolTip(Me.chkHabFecFut, "Habilitar fecha futura en movimientos de cargo")
        '
        'chkValPreAnu
        '
        Me.chkValPreAnu.AutoSize = True
        Me.chkValPreAnu.Location = New System.Drawing.Point(8, 288)
        Me.chkValPreAnu.Name = "chkValPreAnu"
        Me.chkValPreAnu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkValPreAnu.Size = New System.Drawing.Size(336, 17)
        Me.chkValPreAnu.TabIndex = 74
        Me.chkValPreAnu.Text = "Validar que al registrar gastos, no exceda lo presupuestado anual."
        Me.ToolTip1.SetToolTip(Me.chkValPreAnu, "Validar que al registrar gastos, no exceda lo presupuestado anual")
        '
        'chkResIva
        '
        Me.chkResIva.AutoSize = True
        Me.chkResIva.Location = New System.Drawing.Point(8, 304)
        Me.chkResIva.Name = "chkResIva"
        Me.chkResIva.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResIva.Size = New System.Drawing.Size(259, 17)
        Me.chkResIva.TabIndex = 75
        Me.chkResIva.Text = "Restar iva del gasto registrado para presupuestos"
        Me.ToolTip1.SetToolTip(Me.chkResIva, "Restar iva del gasto registrado para presupuestos")
        '
        'chkDep
        '
        Me.chkDep.AutoSize = True
        Me.chkDep.Location = New System.Drawing.Point(8, 320)
        Me.chkDep.Name = "chkDep"
        Me.chkDep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDep.Size = New System.Drawing.Size(139, 17)
        Me.chkDep.TabIndex = 65
        Me.chkDep.Text = "Departamentos de tabla"
        Me.ToolTip1.SetToolTip(Me.chkDep, "Departamentos de tabla")
        '
        'chkIvaIsr
        '
        Me.chkIvaIsr.AutoSize = True
        Me.chkIvaIsr.Location = New System.Drawing.Point(8, 14)
        Me.chkIvaIsr.Name = "chkIvaIsr"
        Me.chkIvaIsr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIvaIsr.Size = New System.Drawing.Size(248, 17)
        Me.chkIvaIsr.TabIndex = 66
        Me.chkIvaIsr.Text = "Siempre utilizar Iva e Isr retenido de parámetros"
        Me.ToolTip1.SetToolTip(Me.chkIvaIsr, "Siempre utilizar Iva e Isr retenido  definidos en  parámetros para honorarios y a" & _
                "rrendamiento.")
        '
        'chkPro
        '
        Me.chkPro.AutoSize = True
        Me.chkPro.Location = New System.Drawing.Point(8, 384)
        Me.chkPro.Name = "chkPro"
        Me.chkPro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPro.Size = New System.Drawing.Size(153, 17)
        Me.chkPro.TabIndex = 67
        Me.chkPro.Text = "Activar prorrateo de gastos"
        Me.ToolTip1.SetToolTip(Me.chkPro, "ACtivar prorrateo de gastos")
        '
        'chkValPreMes
        '
        Me.chkValPreMes.AutoSize = True
        Me.chkValPreMes.Location = New System.Drawing.Point(8, 272)
        Me.chkValPreMes.Name = "chkValPreMes"
        Me.chkValPreMes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkValPreMes.Size = New System.Drawing.Size(349, 17)
        Me.chkValPreMes.TabIndex = 76
        Me.chkValPreMes.Text = "Validar que al registrar gastos, no exceda lo presupuestado mensual."
        Me.ToolTip1.SetToolTip(Me.chkValPreMes, "Validar que al registrar gastos, no exceda lo presupuestado mensual.")
        '
        'lblCta0
        '
        Me.lblCta0.Location = New System.Drawing.Point(25, 16)
        Me.lblCta0.Name = "lblCta0"
        Me.lblCta0.Size = New System.Drawing.Size(116, 20)
        Me.lblCta0.TabIndex = 65
        Me.lblCta0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCta0, "Cuenta contable de Iva acreditable sobre compras")
        '
        'lblDes0
        '
        Me.lblDes0.Location = New System.Drawing.Point(141, 16)
        Me.lblDes0.Name = "lblDes0"
        Me.lblDes0.Size = New System.Drawing.Size(267, 20)
        Me.lblDes0.TabIndex = 66
        Me.lblDes0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDes0, "Cuenta contable de Iva acreditable sobre compras")
        '
        'lblDes1
        '
        Me.lblDes1.Location = New System.Drawing.Point(141, 36)
        Me.lblDes1.Name = "lblDes1"
        Me.lblDes1.Size = New System.Drawing.Size(267, 20)
        Me.lblDes1.TabIndex = 69
        Me.lblDes1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDes1, "Cuenta contable iva trasladado")
        '
        'lblCta1
        '
        Me.lblCta1.Location = New System.Drawing.Point(25, 36)
        Me.lblCta1.Name = "lblCta1"
        Me.lblCta1.Size = New System.Drawing.Size(116, 20)
        Me.lblCta1.TabIndex = 68
        Me.lblCta1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCta1, "Cuenta contable iva trasladado")
        '
        'lblDes2
        '
        Me.lblDes2.Location = New System.Drawing.Point(141, 56)
        Me.lblDes2.Name = "lblDes2"
        Me.lblDes2.Size = New System.Drawing.Size(267, 20)
        Me.lblDes2.TabIndex = 72
        Me.lblDes2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDes2, "Cuenta contable de Iva acreditable sobre gastos")
        '
        'lblCta2
        '
        Me.lblCta2.Location = New System.Drawing.Point(25, 56)
        Me.lblCta2.Name = "lblCta2"
        Me.lblCta2.Size = New System.Drawing.Size(116, 20)
        Me.lblCta2.TabIndex = 71
        Me.lblCta2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCta2, "Cuenta contable de Iva acreditable sobre gastos")
        '
        'lblDes3
        '
        Me.lblDes3.Location = New System.Drawing.Point(141, 76)
        Me.lblDes3.Name = "lblDes3"
        Me.lblDes3.Size = New System.Drawing.Size(267, 20)
        Me.lblDes3.TabIndex = 75
        Me.lblDes3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDes3, "Cuenta contable de Iva retenido")
        '
        'lblCta3
        '
        Me.lblCta3.Location = New System.Drawing.Point(25, 76)
        Me.lblCta3.Name = "lblCta3"
        Me.lblCta3.Size = New System.Drawing.Size(116, 20)
        Me.lblCta3.TabIndex = 74
        Me.lblCta3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCta3, "Cuenta contable de Iva retenido")
        '
        'lblDes4
        '
        Me.lblDes4.Location = New System.Drawing.Point(141, 96)
        Me.lblDes4.Name = "lblDes4"
        Me.lblDes4.Size = New System.Drawing.Size(267, 20)
        Me.lblDes4.TabIndex = 78
        Me.lblDes4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDes4, "Cuenta contable de Isr retenido")
        '
        'lblCta4
        '
        Me.lblCta4.Location = New System.Drawing.Point(25, 96)
        Me.lblCta4.Name = "lblCta4"
        Me.lblCta4.Size = New System.Drawing.Size(116, 20)
        Me.lblCta4.TabIndex = 77
        Me.lblCta4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCta4, "Cuenta contable de Isr retenido")
        '
        'lblDes5
        '
        Me.lblDes5.Location = New System.Drawing.Point(141, 116)
        Me.lblDes5.Name = "lblDes5"
        Me.lblDes5.Size = New System.Drawing.Size(267, 20)
        Me.lblDes5.TabIndex = 81
        Me.lblDes5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDes5, "Cuenta contable de Ieps acreditable")
        '
        'lblCta5
        '
        Me.lblCta5.Location = New System.Drawing.Point(25, 116)
        Me.lblCta5.Name = "lblCta5"
        Me.lblCta5.Size = New System.Drawing.Size(116, 20)
        Me.lblCta5.TabIndex = 80
        Me.lblCta5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCta5, "Cuenta contable de Ieps acreditable")
        '
        'lbldes6
        '
        Me.lbldes6.Location = New System.Drawing.Point(141, 135)
        Me.lbldes6.Name = "lbldes6"
        Me.lbldes6.Size = New System.Drawing.Size(267, 20)
        Me.lbldes6.TabIndex = 84
        Me.lbldes6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lbldes6, "Cuenta contable de Ieps trasladado")
        '
        'lblCta6
        '
        Me.lblCta6.Location = New System.Drawing.Point(25, 135)
        Me.lblCta6.Name = "lblCta6"
        Me.lblCta6.Size = New System.Drawing.Size(116, 20)
        Me.lblCta6.TabIndex = 83
        Me.lblCta6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCta6, "Cuenta contable de Ieps trasladado")
        '
        'chkFiltro
        '
        Me.chkFiltro.AutoSize = True
        Me.chkFiltro.Location = New System.Drawing.Point(9, 30)
        Me.chkFiltro.Name = "chkFiltro"
        Me.chkFiltro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFiltro.Size = New System.Drawing.Size(142, 17)
        Me.chkFiltro.TabIndex = 167
        Me.chkFiltro.Text = "Utilizar filtro en consultas"
        Me.ToolTip1.SetToolTip(Me.chkFiltro, "No filtrar al momento. Utilizar botón filtro.")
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
        'cmnuCatCtax
        '
        Me.cmnuCatCtax.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCatCtax})
        '
        'mnuConCatCtax
        '
        Me.mnuConCatCtax.Index = 0
        Me.mnuConCatCtax.Text = "&Consultar catálogo de cuentas"
        '
        'cmnuCatCtay
        '
        Me.cmnuCatCtay.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCatCtay})
        '
        'mnuConCatCtay
        '
        Me.mnuConCatCtay.Index = 0
        Me.mnuConCatCtay.Text = "&Consultar catálogo de cuentas"
        '
        'cmnuCatCtaz
        '
        Me.cmnuCatCtaz.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCatCtaz})
        '
        'mnuConCatCtaz
        '
        Me.mnuConCatCtaz.Index = 0
        Me.mnuConCatCtaz.Text = "&Consultar catálogo de cuentas"
        '
        'cmnuCatCtag
        '
        Me.cmnuCatCtag.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCatCtag})
        '
        'mnuConCatCtag
        '
        Me.mnuConCatCtag.Index = 0
        Me.mnuConCatCtag.Text = "&Consultar catálogo de cuentas"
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
        Me.imlToolBar.Images.SetKeyName(7, "FIELD.ICO")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkLicAlt)
        Me.GroupBox2.Controls.Add(Me.lblLicAlt)
        Me.GroupBox2.Controls.Add(Me.txtLicAlt)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtAlm)
        Me.GroupBox2.Controls.Add(Me.lblAlm)
        Me.GroupBox2.Controls.Add(Me.label25)
        Me.GroupBox2.Controls.Add(Me.txtRec)
        Me.GroupBox2.Controls.Add(Me.txtPolCar)
        Me.GroupBox2.Controls.Add(Me.lblPolCar)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtIva)
        Me.GroupBox2.Controls.Add(Me.txtPolAbo)
        Me.GroupBox2.Controls.Add(Me.lblPolAbo)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.PicLogoBanco)
        Me.GroupBox2.Controls.Add(Me.txtBan)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblSel)
        Me.GroupBox2.Controls.Add(Me.lblGpo)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtTca)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtDig)
        Me.GroupBox2.Controls.Add(Me.txtGpo)
        Me.GroupBox2.Controls.Add(Me.txtSel)
        Me.GroupBox2.Controls.Add(Me.txtForFac)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.fraDiasRot)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(376, 297)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 20)
        Me.Label5.TabIndex = 81
        Me.Label5.Text = "Banco"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 20)
        Me.Label6.TabIndex = 75
        Me.Label6.Text = "Selección"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 20)
        Me.Label4.TabIndex = 74
        Me.Label4.Text = "Grupo"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 20)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Tipo de cambio"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTca
        '
        Me.txtTca.Location = New System.Drawing.Point(96, 16)
        Me.txtTca.MaxLength = 12
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(72, 20)
        Me.txtTca.TabIndex = 0
        Me.txtTca.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Dígitos"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDig
        '
        Me.txtDig.Location = New System.Drawing.Point(96, 36)
        Me.txtDig.MaxLength = 2
        Me.txtDig.Name = "txtDig"
        Me.txtDig.Size = New System.Drawing.Size(24, 20)
        Me.txtDig.TabIndex = 1
        Me.txtDig.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.rad2)
        Me.GroupBox5.Controls.Add(Me.rad1)
        Me.GroupBox5.Location = New System.Drawing.Point(155, 240)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(205, 48)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        '
        'fraDiasRot
        '
        Me.fraDiasRot.Controls.Add(Me.txtImp)
        Me.fraDiasRot.Controls.Add(Me.cmbSigno)
        Me.fraDiasRot.Controls.Add(Me.Label33)
        Me.fraDiasRot.Location = New System.Drawing.Point(16, 240)
        Me.fraDiasRot.Name = "fraDiasRot"
        Me.fraDiasRot.Size = New System.Drawing.Size(136, 48)
        Me.fraDiasRot.TabIndex = 1
        Me.fraDiasRot.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkImpCom)
        Me.GroupBox3.Controls.Add(Me.chkPro)
        Me.GroupBox3.Controls.Add(Me.chkHabIva)
        Me.GroupBox3.Controls.Add(Me.chkValPreMes)
        Me.GroupBox3.Controls.Add(Me.chkNoValFolFis)
        Me.GroupBox3.Controls.Add(Me.chkResIva)
        Me.GroupBox3.Controls.Add(Me.chkPagMul)
        Me.GroupBox3.Controls.Add(Me.chkDep)
        Me.GroupBox3.Controls.Add(Me.chkHabFecFut)
        Me.GroupBox3.Controls.Add(Me.chkExhDep)
        Me.GroupBox3.Controls.Add(Me.chkPagMay)
        Me.GroupBox3.Controls.Add(Me.chkValPreAnu)
        Me.GroupBox3.Controls.Add(Me.chkImpRec)
        Me.GroupBox3.Controls.Add(Me.chkFecVenc)
        Me.GroupBox3.Controls.Add(Me.chkImpPol)
        Me.GroupBox3.Controls.Add(Me.chkPagCom)
        Me.GroupBox3.Controls.Add(Me.chkNoCalc)
        Me.GroupBox3.Controls.Add(Me.chkAplIva)
        Me.GroupBox3.Controls.Add(Me.chkNoBorDocPag)
        Me.GroupBox3.Controls.Add(Me.chkExhRec)
        Me.GroupBox3.Controls.Add(Me.chkCancPol)
        Me.GroupBox3.Controls.Add(Me.chkBorPol)
        Me.GroupBox3.Controls.Add(Me.chkExhEdoCta)
        Me.GroupBox3.Controls.Add(Me.chkLey)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(400, 409)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        '
        'fraCta
        '
        Me.fraCta.Controls.Add(Me.Label7)
        Me.fraCta.Controls.Add(Me.lblDesc)
        Me.fraCta.Controls.Add(Me.Label10)
        Me.fraCta.Controls.Add(Me.fraCuenta)
        Me.fraCta.Location = New System.Drawing.Point(6, 42)
        Me.fraCta.Name = "fraCta"
        Me.fraCta.Size = New System.Drawing.Size(424, 56)
        Me.fraCta.TabIndex = 3
        Me.fraCta.TabStop = False
        '
        'fraCuenta
        '
        Me.fraCuenta.Controls.Add(Me.txtCc1)
        Me.fraCuenta.Controls.Add(Me.txtCc4)
        Me.fraCuenta.Controls.Add(Me.txtCc3)
        Me.fraCuenta.Controls.Add(Me.txtCc2)
        Me.fraCuenta.Location = New System.Drawing.Point(8, 19)
        Me.fraCuenta.Name = "fraCuenta"
        Me.fraCuenta.Size = New System.Drawing.Size(144, 32)
        Me.fraCuenta.TabIndex = 7
        Me.fraCuenta.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnBorrar)
        Me.GroupBox4.Controls.Add(Me.cmbCtaCnt)
        Me.GroupBox4.Controls.Add(Me.GroupBox1)
        Me.GroupBox4.Controls.Add(Me.fraCta)
        Me.GroupBox4.Location = New System.Drawing.Point(388, 7)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(440, 297)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'cmbCtaCnt
        '
        Me.cmbCtaCnt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCtaCnt.FormattingEnabled = True
        Me.cmbCtaCnt.Items.AddRange(New Object() {"1  Iva acreditable (Compras)", "2  Iva trasladado", "3  Iva acreditable (Gastos)", "4  Iva retenido", "5  Isr retenido", "6  Ieps acreditable", "7  Ieps trasladado"})
        Me.cmbCtaCnt.Location = New System.Drawing.Point(22, 15)
        Me.cmbCtaCnt.Name = "cmbCtaCnt"
        Me.cmbCtaCnt.Size = New System.Drawing.Size(163, 21)
        Me.cmbCtaCnt.TabIndex = 77
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.lbldes6)
        Me.GroupBox1.Controls.Add(Me.lblCta6)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.lblDes5)
        Me.GroupBox1.Controls.Add(Me.lblCta5)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.lblDes4)
        Me.GroupBox1.Controls.Add(Me.lblCta4)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.lblDes3)
        Me.GroupBox1.Controls.Add(Me.lblCta3)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.lblDes2)
        Me.GroupBox1.Controls.Add(Me.lblCta2)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.lblDes1)
        Me.GroupBox1.Controls.Add(Me.lblCta1)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.lblDes0)
        Me.GroupBox1.Controls.Add(Me.lblCta0)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 105)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(415, 159)
        Me.GroupBox1.TabIndex = 125
        Me.GroupBox1.TabStop = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 139)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(13, 13)
        Me.Label31.TabIndex = 85
        Me.Label31.Text = "7"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 120)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(13, 13)
        Me.Label28.TabIndex = 82
        Me.Label28.Text = "6"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 100)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(13, 13)
        Me.Label23.TabIndex = 79
        Me.Label23.Text = "5"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 80)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(13, 13)
        Me.Label20.TabIndex = 76
        Me.Label20.Text = "4"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 60)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(13, 13)
        Me.Label17.TabIndex = 73
        Me.Label17.Text = "3"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(13, 13)
        Me.Label13.TabIndex = 70
        Me.Label13.Text = "2"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 20)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(13, 13)
        Me.Label15.TabIndex = 67
        Me.Label15.Text = "1"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.CheckBox1)
        Me.GroupBox19.Controls.Add(Me.chkFiltro)
        Me.GroupBox19.Controls.Add(Me.chkIvaIsr)
        Me.GroupBox19.Controls.Add(Me.chkIntCnt)
        Me.GroupBox19.Controls.Add(Me.chkDiot)
        Me.GroupBox19.Location = New System.Drawing.Point(415, 7)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(400, 409)
        Me.GroupBox19.TabIndex = 124
        Me.GroupBox19.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.GuardarToolStripButton, Me.AsignarToolStripButton, Me.ToolStripSeparator2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(866, 44)
        Me.ToolStrip1.TabIndex = 225
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 47)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(845, 448)
        Me.TabControl1.TabIndex = 226
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(837, 422)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Parámetros"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.GroupBox19)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(837, 422)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Opciones"
        '
        'panCnt
        '
        Me.panCnt.Controls.Add(Me.lblBDCnt)
        Me.panCnt.Controls.Add(Me.PictureBox1)
        Me.panCnt.Location = New System.Drawing.Point(805, 494)
        Me.panCnt.Name = "panCnt"
        Me.panCnt.Size = New System.Drawing.Size(48, 45)
        Me.panCnt.TabIndex = 228
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 44
        Me.PictureBox1.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 517)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 227
        Me.PicLogo.TabStop = False
        '
        'PicLogoBanco
        '
        Me.PicLogoBanco.Location = New System.Drawing.Point(128, 132)
        Me.PicLogoBanco.Name = "PicLogoBanco"
        Me.PicLogoBanco.Size = New System.Drawing.Size(136, 24)
        Me.PicLogoBanco.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoBanco.TabIndex = 83
        Me.PicLogoBanco.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicLogoBanco, "Logo del banco")
        '
        'btnBorrar
        '
        Me.btnBorrar.BackgroundImage = CType(resources.GetObject("btnBorrar.BackgroundImage"), System.Drawing.Image)
        Me.btnBorrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBorrar.Location = New System.Drawing.Point(190, 15)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(21, 21)
        Me.btnBorrar.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.btnBorrar, "Borrar cuenta contable")
        Me.btnBorrar.UseVisualStyleBackColor = True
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
        'AsignarToolStripButton
        '
        Me.AsignarToolStripButton.Image = CType(resources.GetObject("AsignarToolStripButton.Image"), System.Drawing.Image)
        Me.AsignarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AsignarToolStripButton.Name = "AsignarToolStripButton"
        Me.AsignarToolStripButton.Size = New System.Drawing.Size(51, 41)
        Me.AsignarToolStripButton.Text = "&Asignar"
        Me.AsignarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AsignarToolStripButton.ToolTipText = "Asignar cuentas a gastos"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(24, 160)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox1.Size = New System.Drawing.Size(142, 17)
        Me.CheckBox1.TabIndex = 168
        Me.CheckBox1.Text = "Utilizar filtro en consultas"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "No filtrar al momento. Utilizar botón filtro.")
        '
        'frmCxp_ManParametros
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(866, 549)
        Me.Controls.Add(Me.panCnt)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lblMsgBD)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCxp_ManParametros"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Cuentas por Pagar - Parámetros "
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.fraDiasRot.ResumeLayout(False)
        Me.fraDiasRot.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.fraCta.ResumeLayout(False)
        Me.fraCuenta.ResumeLayout(False)
        Me.fraCuenta.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.panCnt.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogoBanco, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
