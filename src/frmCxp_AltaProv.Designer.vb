Namespace TelveNix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCxp_AltaProv
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.cmnuGpo = New System.Windows.Forms.ContextMenu
        Me.mniConGpo = New System.Windows.Forms.MenuItem
        Me.cmnuCta = New System.Windows.Forms.ContextMenu
        Me.mniConCta = New System.Windows.Forms.MenuItem
        Me.cmnuCt2 = New System.Windows.Forms.ContextMenu
        Me.mniConCt2 = New System.Windows.Forms.MenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPrv = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNom = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDom = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCol = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCp = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCiu = New System.Windows.Forms.TextBox
        Me.lblCiu = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtZon = New System.Windows.Forms.TextBox
        Me.lblZon = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtEma = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtFol = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtRfc = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtCur = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.lblGpo = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtDia = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtCre = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cmbTte = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmbTop = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtBanSat = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtCtaBan = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtCta = New System.Windows.Forms.TextBox
        Me.lblNomCta = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtCt2 = New System.Windows.Forms.TextBox
        Me.lblNomCt2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.clbSel = New System.Windows.Forms.CheckedListBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdPrv = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Clave = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.Nombre = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.Rfc = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.lblReg = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.BorrarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdPrv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmnuGpo
        '
        Me.cmnuGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniConGpo})
        '
        'mniConGpo
        '
        Me.mniConGpo.Index = 0
        Me.mniConGpo.Text = "&Consultar grupos"
        '
        'cmnuCta
        '
        Me.cmnuCta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniConCta})
        '
        'mniConCta
        '
        Me.mniConCta.Index = 0
        Me.mniConCta.Text = "&Consultar catálogo de cuentas"
        '
        'cmnuCt2
        '
        Me.cmnuCt2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniConCt2})
        '
        'mniConCt2
        '
        Me.mniConCt2.Index = 0
        Me.mniConCt2.Text = "&Consultar catálogo de cuentas"
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(744, 360)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtPrv)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtNom)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtDom)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtCol)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtCp)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtCiu)
        Me.GroupBox1.Controls.Add(Me.lblCiu)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.txtZon)
        Me.GroupBox1.Controls.Add(Me.lblZon)
        Me.GroupBox1.Controls.Add(Me.lblIva)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtTel)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtFax)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtEma)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtFol)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtRfc)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtCur)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtGpo)
        Me.GroupBox1.Controls.Add(Me.lblGpo)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtDia)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtCre)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.cmbTte)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.cmbTop)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.txtBanSat)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.txtCtaBan)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.txtCta)
        Me.GroupBox1.Controls.Add(Me.lblNomCta)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.txtCt2)
        Me.GroupBox1.Controls.Add(Me.lblNomCt2)
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.Text = "Proveedor"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPrv
        '
        Me.txtPrv.Location = New System.Drawing.Point(104, 16)
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.MaxLength = 5
        Me.txtPrv.Size = New System.Drawing.Size(48, 20)
        Me.txtPrv.TabIndex = 1
        Me.txtPrv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Número de proveedor (5 dígitos)")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.Text = "Nombre"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNom
        '
        Me.txtNom.Location = New System.Drawing.Point(104, 40)
        Me.txtNom.Name = "txtNom"
        Me.txtNom.MaxLength = 100
        Me.txtNom.Size = New System.Drawing.Size(624, 20)
        Me.txtNom.TabIndex = 2
        Me.txtNom.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ToolTip1.SetToolTip(Me.txtNom, "Nombre o razón social")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(8, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 20)
        Me.Label3.Text = "Domicilio"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDom
        '
        Me.txtDom.Location = New System.Drawing.Point(104, 64)
        Me.txtDom.Name = "txtDom"
        Me.txtDom.MaxLength = 100
        Me.txtDom.Size = New System.Drawing.Size(624, 20)
        Me.txtDom.TabIndex = 3
        Me.txtDom.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ToolTip1.SetToolTip(Me.txtDom, "Calle y número")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(8, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 20)
        Me.Label4.Text = "Colonia"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCol
        '
        Me.txtCol.Location = New System.Drawing.Point(104, 88)
        Me.txtCol.Name = "txtCol"
        Me.txtCol.MaxLength = 60
        Me.txtCol.Size = New System.Drawing.Size(256, 20)
        Me.txtCol.TabIndex = 4
        Me.txtCol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ToolTip1.SetToolTip(Me.txtCol, "Colonia")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(376, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 20)
        Me.Label5.Text = "C.P."
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCp
        '
        Me.txtCp.Location = New System.Drawing.Point(472, 88)
        Me.txtCp.Name = "txtCp"
        Me.txtCp.MaxLength = 10
        Me.txtCp.Size = New System.Drawing.Size(80, 20)
        Me.txtCp.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtCp, "Código postal")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(8, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 20)
        Me.Label6.Text = "Ciudad"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCiu
        '
        Me.txtCiu.Location = New System.Drawing.Point(104, 112)
        Me.txtCiu.Name = "txtCiu"
        Me.txtCiu.MaxLength = 5
        Me.txtCiu.Size = New System.Drawing.Size(48, 20)
        Me.txtCiu.TabIndex = 6
        Me.txtCiu.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ToolTip1.SetToolTip(Me.txtCiu, "Clave de la ciudad")
        '
        'lblCiu
        '
        Me.lblCiu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCiu.Location = New System.Drawing.Point(152, 112)
        Me.lblCiu.Name = "lblCiu"
        Me.lblCiu.Size = New System.Drawing.Size(208, 20)
        Me.lblCiu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCiu, "Ciudad y estado")
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(376, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 20)
        Me.Label7.Text = "Zona"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtZon
        '
        Me.txtZon.Location = New System.Drawing.Point(472, 112)
        Me.txtZon.Name = "txtZon"
        Me.txtZon.MaxLength = 5
        Me.txtZon.Size = New System.Drawing.Size(48, 20)
        Me.txtZon.TabIndex = 7
        Me.txtZon.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ToolTip1.SetToolTip(Me.txtZon, "Clave de la zona (define la tasa de IVA)")
        '
        'lblZon
        '
        Me.lblZon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZon.Location = New System.Drawing.Point(520, 112)
        Me.lblZon.Name = "lblZon"
        Me.lblZon.Size = New System.Drawing.Size(136, 20)
        Me.lblZon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblZon, "Nombre de la zona")
        '
        'lblIva
        '
        Me.lblIva.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIva.Location = New System.Drawing.Point(656, 112)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(72, 20)
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Tasa de IVA de la zona")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Location = New System.Drawing.Point(8, 136)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 20)
        Me.Label8.Text = "Teléfono"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(104, 136)
        Me.txtTel.Name = "txtTel"
        Me.txtTel.MaxLength = 30
        Me.txtTel.Size = New System.Drawing.Size(256, 20)
        Me.txtTel.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtTel, "Teléfono")
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(376, 136)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 20)
        Me.Label9.Text = "Fax"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(472, 136)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.MaxLength = 30
        Me.txtFax.Size = New System.Drawing.Size(256, 20)
        Me.txtFax.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtFax, "Fax")
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Location = New System.Drawing.Point(8, 160)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 20)
        Me.Label10.Text = "Correo"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEma
        '
        Me.txtEma.Location = New System.Drawing.Point(104, 160)
        Me.txtEma.Name = "txtEma"
        Me.txtEma.MaxLength = 60
        Me.txtEma.Size = New System.Drawing.Size(256, 20)
        Me.txtEma.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.txtEma, "Correo electrónico")
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(376, 160)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 20)
        Me.Label11.Text = "Folio"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFol
        '
        Me.txtFol.Location = New System.Drawing.Point(472, 160)
        Me.txtFol.Name = "txtFol"
        Me.txtFol.MaxLength = 20
        Me.txtFol.Size = New System.Drawing.Size(256, 20)
        Me.txtFol.TabIndex = 11
        Me.txtFol.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ToolTip1.SetToolTip(Me.txtFol, "Folio del proveedor")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(8, 184)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 20)
        Me.Label12.Text = "R.F.C."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRfc
        '
        Me.txtRfc.Location = New System.Drawing.Point(104, 184)
        Me.txtRfc.Name = "txtRfc"
        Me.txtRfc.MaxLength = 13
        Me.txtRfc.Size = New System.Drawing.Size(128, 20)
        Me.txtRfc.TabIndex = 12
        Me.txtRfc.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ToolTip1.SetToolTip(Me.txtRfc, "Registro federal de contribuyentes (12 ó 13 caracteres)")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(376, 184)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 20)
        Me.Label13.Text = "C.U.R.P."
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCur
        '
        Me.txtCur.Location = New System.Drawing.Point(472, 184)
        Me.txtCur.Name = "txtCur"
        Me.txtCur.MaxLength = 18
        Me.txtCur.Size = New System.Drawing.Size(160, 20)
        Me.txtCur.TabIndex = 13
        Me.txtCur.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ToolTip1.SetToolTip(Me.txtCur, "Clave única de registro de población (18 caracteres)")
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(8, 208)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 20)
        Me.Label14.Text = "Grupo"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGpo
        '
        Me.txtGpo.ContextMenu = Me.cmnuGpo
        Me.txtGpo.Location = New System.Drawing.Point(104, 208)
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.MaxLength = 3
        Me.txtGpo.Size = New System.Drawing.Size(40, 20)
        Me.txtGpo.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Clic derecho para consultar grupos")
        '
        'lblGpo
        '
        Me.lblGpo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGpo.Location = New System.Drawing.Point(144, 208)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(216, 20)
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Nombre del grupo")
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(376, 208)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 20)
        Me.Label15.Text = "Días de crédito"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDia
        '
        Me.txtDia.Location = New System.Drawing.Point(472, 208)
        Me.txtDia.Name = "txtDia"
        Me.txtDia.MaxLength = 3
        Me.txtDia.Size = New System.Drawing.Size(48, 20)
        Me.txtDia.TabIndex = 15
        Me.txtDia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtDia, "Días de crédito")
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(8, 232)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 20)
        Me.Label16.Text = "Límite crédito"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCre
        '
        Me.txtCre.Location = New System.Drawing.Point(104, 232)
        Me.txtCre.Name = "txtCre"
        Me.txtCre.MaxLength = 15
        Me.txtCre.Size = New System.Drawing.Size(104, 20)
        Me.txtCre.TabIndex = 16
        Me.txtCre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCre, "Límite de crédito")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(376, 232)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 20)
        Me.Label17.Text = "Tipo de tercero"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbTte
        '
        Me.cmbTte.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTte.Location = New System.Drawing.Point(472, 232)
        Me.cmbTte.Name = "cmbTte"
        Me.cmbTte.Size = New System.Drawing.Size(256, 21)
        Me.cmbTte.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.cmbTte, "Tipo de tercero para la DIOT")
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label18.Location = New System.Drawing.Point(8, 256)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 20)
        Me.Label18.Text = "Tipo operación"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbTop
        '
        Me.cmbTop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTop.Location = New System.Drawing.Point(104, 256)
        Me.cmbTop.Name = "cmbTop"
        Me.cmbTop.Size = New System.Drawing.Size(256, 21)
        Me.cmbTop.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.cmbTop, "Tipo de operación para la DIOT")
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.Location = New System.Drawing.Point(376, 256)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 20)
        Me.Label19.Text = "Banco SAT"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBanSat
        '
        Me.txtBanSat.Location = New System.Drawing.Point(472, 256)
        Me.txtBanSat.Name = "txtBanSat"
        Me.txtBanSat.MaxLength = 3
        Me.txtBanSat.Size = New System.Drawing.Size(40, 20)
        Me.txtBanSat.TabIndex = 19
        Me.txtBanSat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtBanSat, "Clave SAT del banco del proveedor")
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label20.Location = New System.Drawing.Point(8, 280)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(96, 20)
        Me.Label20.Text = "Cuenta bancaria"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCtaBan
        '
        Me.txtCtaBan.Location = New System.Drawing.Point(104, 280)
        Me.txtCtaBan.Name = "txtCtaBan"
        Me.txtCtaBan.MaxLength = 20
        Me.txtCtaBan.Size = New System.Drawing.Size(160, 20)
        Me.txtCtaBan.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.txtCtaBan, "Cuenta bancaria (CLABE) del proveedor")
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.Location = New System.Drawing.Point(8, 304)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 20)
        Me.Label21.Text = "Cuenta contable"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCta
        '
        Me.txtCta.ContextMenu = Me.cmnuCta
        Me.txtCta.Location = New System.Drawing.Point(104, 304)
        Me.txtCta.Name = "txtCta"
        Me.txtCta.MaxLength = 19
        Me.txtCta.Size = New System.Drawing.Size(136, 20)
        Me.txtCta.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.txtCta, "Clic derecho para consultar cuentas")
        '
        'lblNomCta
        '
        Me.lblNomCta.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomCta.Location = New System.Drawing.Point(240, 304)
        Me.lblNomCta.Name = "lblNomCta"
        Me.lblNomCta.Size = New System.Drawing.Size(488, 20)
        Me.lblNomCta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNomCta, "Nombre de la cuenta contable")
        '
        'Label22
        '
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label22.Location = New System.Drawing.Point(8, 328)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 20)
        Me.Label22.Text = "Cuenta 2"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCt2
        '
        Me.txtCt2.ContextMenu = Me.cmnuCt2
        Me.txtCt2.Location = New System.Drawing.Point(104, 328)
        Me.txtCt2.Name = "txtCt2"
        Me.txtCt2.MaxLength = 19
        Me.txtCt2.Size = New System.Drawing.Size(136, 20)
        Me.txtCt2.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.txtCt2, "Clic derecho para consultar cuentas")
        '
        'lblNomCt2
        '
        Me.lblNomCt2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomCt2.Location = New System.Drawing.Point(240, 328)
        Me.lblNomCt2.Name = "lblNomCt2"
        Me.lblNomCt2.Size = New System.Drawing.Size(488, 20)
        Me.lblNomCt2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNomCt2, "Nombre de la segunda cuenta contable")
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(536, 396)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(216, 208)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Selecciones"
        Me.GroupBox3.Controls.Add(Me.clbSel)
        '
        'clbSel
        '
        Me.clbSel.CheckOnClick = True
        Me.clbSel.Location = New System.Drawing.Point(8, 16)
        Me.clbSel.Name = "clbSel"
        Me.clbSel.Size = New System.Drawing.Size(200, 184)
        Me.clbSel.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.clbSel, "Selecciones a las que pertenece el proveedor")
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(8, 396)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(520, 208)
        Me.GroupBox2.TabIndex = 25
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Controls.Add(Me.grdPrv)
        '
        'grdPrv
        '
        Me.grdPrv.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdPrv.CaptionForeColor = System.Drawing.Color.White
        Me.grdPrv.CaptionVisible = False
        Me.grdPrv.DataMember = ""
        Me.grdPrv.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPrv.Location = New System.Drawing.Point(8, 12)
        Me.grdPrv.Name = "grdPrv"
        Me.grdPrv.Size = New System.Drawing.Size(504, 188)
        Me.grdPrv.ReadOnly = True
        Me.grdPrv.TabIndex = 26
        Me.grdPrv.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdPrv
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clave, Me.Nombre, Me.Rfc})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabPrv"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Clave
        '
        Me.Clave.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Clave.Format = ""
        Me.Clave.FormatInfo = Nothing
        Me.Clave.HeaderText = "Prov."
        Me.Clave.MappingName = "aPrv"
        Me.Clave.NullText = ""
        Me.Clave.ReadOnly = True
        Me.Clave.Width = 50
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.MappingName = "aNom"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 320
        '
        'Rfc
        '
        Me.Rfc.Format = ""
        Me.Rfc.FormatInfo = Nothing
        Me.Rfc.HeaderText = "R.F.C."
        Me.Rfc.MappingName = "aRfc"
        Me.Rfc.NullText = ""
        Me.Rfc.ReadOnly = True
        Me.Rfc.Width = 110
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(482, 612)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(46, 16)
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.BorrarToolStripButton, Me.ToolStripSeparator2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(760, 25)
        Me.ToolStrip1.TabIndex = 200
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(54, 22)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.ToolTipText = "Limpiar la captura"
        '
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(70, 22)
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.ToolTipText = "Grabar el registro"
        '
        'BorrarToolStripButton
        '
        Me.BorrarToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BorrarToolStripButton.Name = "BorrarToolStripButton"
        Me.BorrarToolStripButton.Size = New System.Drawing.Size(62, 22)
        Me.BorrarToolStripButton.Text = "&Borrar"
        Me.BorrarToolStripButton.ToolTipText = "Borrar el registro"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(16, 610)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 201
        Me.PicLogo.TabStop = False
        '
        'frmCxp_AltaProv
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(760, 640)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCxp_AltaProv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Cuentas por Pagar - Alta de proveedores"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdPrv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmnuGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents mniConGpo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCta As System.Windows.Forms.ContextMenu
    Friend WithEvents mniConCta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCt2 As System.Windows.Forms.ContextMenu
    Friend WithEvents mniConCt2 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPrv As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDom As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCol As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCp As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCiu As System.Windows.Forms.TextBox
    Friend WithEvents lblCiu As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtZon As System.Windows.Forms.TextBox
    Friend WithEvents lblZon As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtEma As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFol As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtRfc As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtCur As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtDia As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCre As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbTte As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbTop As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtBanSat As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtCtaBan As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtCta As System.Windows.Forms.TextBox
    Friend WithEvents lblNomCta As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtCt2 As System.Windows.Forms.TextBox
    Friend WithEvents lblNomCt2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents clbSel As System.Windows.Forms.CheckedListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdPrv As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Rfc As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BorrarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
End Namespace
