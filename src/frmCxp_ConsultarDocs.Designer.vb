Namespace TelveNix
Partial Class frmCxp_ConsultarDocs
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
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
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents Abo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sals As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSal As System.Windows.Forms.Label
    Friend WithEvents lblAbo As System.Windows.Forms.Label
    Friend WithEvents lblCar As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents fraDiasRot As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSigno As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtImp As System.Windows.Forms.TextBox
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents lblDocs As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbRep As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents radNum As System.Windows.Forms.RadioButton
    Friend WithEvents radNom As System.Windows.Forms.RadioButton
    Friend WithEvents gbOrd As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkVen As System.Windows.Forms.CheckBox
    Friend WithEvents Dias As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Venc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents DocP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NumP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FechP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VencP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Prv As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents impP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents aboP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents salP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DiasP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtPrv As System.Windows.Forms.TextBox
    Friend WithEvents cmnuConPrv As System.Windows.Forms.ContextMenu
    Friend WithEvents mniConPrv As System.Windows.Forms.MenuItem
    Friend WithEvents fraAnt As System.Windows.Forms.GroupBox
    Friend WithEvents chkAnt As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CalcularToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReferenciaToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents FiltrarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCxp_ConsultarDocs))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPrv = New System.Windows.Forms.TextBox()
        Me.cmnuConPrv = New System.Windows.Forms.ContextMenu()
        Me.mniConPrv = New System.Windows.Forms.MenuItem()
        Me.lblSal = New System.Windows.Forms.Label()
        Me.lblAbo = New System.Windows.Forms.Label()
        Me.lblCar = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbSigno = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtImp = New System.Windows.Forms.TextBox()
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.lblLoc = New System.Windows.Forms.Label()
        Me.lblDocs = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.radNum = New System.Windows.Forms.RadioButton()
        Me.radNom = New System.Windows.Forms.RadioButton()
        Me.chkVen = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.chkAnt = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdDoc = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.DocP = New DataGridTextBoxColumnNoActiveCell()
        Me.NumP = New DataGridTextBoxColumnNoActiveCell()
        Me.FechP = New DataGridTextBoxColumnNoActiveCell()
        Me.VencP = New DataGridTextBoxColumnNoActiveCell()
        Me.Prv = New DataGridTextBoxColumnNoActiveCell()
        Me.NomP = New DataGridTextBoxColumnNoActiveCell()
        Me.aboP = New DataGridTextBoxColumnNoActiveCell()
        Me.impP = New DataGridTextBoxColumnNoActiveCell()
        Me.salP = New DataGridTextBoxColumnNoActiveCell()
        Me.DiasP = New DataGridTextBoxColumnNoActiveCell()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.fraDiasRot = New System.Windows.Forms.GroupBox()
        Me.fraFec = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cmbRep = New System.Windows.Forms.ComboBox()
        Me.gbOrd = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.fraAnt = New System.Windows.Forms.GroupBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CalcularToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReferenciaToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.FiltrarToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.fraDiasRot.SuspendLayout()
        Me.fraFec.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.gbOrd.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.fraAnt.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(3, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(240, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Nombre del proveedor")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(240, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por nombre del proveedor"
        Me.ToolTip1.SetToolTip(Me.Label2, "Búsqueda por nombre del proveedor")
        '
        'txtPrv
        '
        Me.txtPrv.ContextMenu = Me.cmnuConPrv
        Me.txtPrv.Location = New System.Drawing.Point(8, 24)
        Me.txtPrv.MaxLength = 5
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(48, 20)
        Me.txtPrv.TabIndex = 0
        Me.txtPrv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Clic derecho para consultar proveedores")
        '
        'cmnuConPrv
        '
        Me.cmnuConPrv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mniConPrv})
        '
        'mniConPrv
        '
        Me.mniConPrv.Index = 0
        Me.mniConPrv.Text = "&Consultar proveedores"
        '
        'lblSal
        '
        Me.lblSal.Location = New System.Drawing.Point(200, 24)
        Me.lblSal.Name = "lblSal"
        Me.lblSal.Size = New System.Drawing.Size(80, 20)
        Me.lblSal.TabIndex = 111
        Me.lblSal.Text = "1.00"
        Me.lblSal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSal, "Saldo actual")
        '
        'lblAbo
        '
        Me.lblAbo.Location = New System.Drawing.Point(40, 24)
        Me.lblAbo.Name = "lblAbo"
        Me.lblAbo.Size = New System.Drawing.Size(80, 20)
        Me.lblAbo.TabIndex = 110
        Me.lblAbo.Text = "1.00"
        Me.lblAbo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblAbo, "Total de cargos")
        '
        'lblCar
        '
        Me.lblCar.Location = New System.Drawing.Point(120, 24)
        Me.lblCar.Name = "lblCar"
        Me.lblCar.Size = New System.Drawing.Size(80, 20)
        Me.lblCar.TabIndex = 109
        Me.lblCar.Text = "1.00"
        Me.lblCar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCar, "Total de abonos")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(200, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 16)
        Me.Label14.TabIndex = 108
        Me.Label14.Text = "Saldo"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label14, "Saldo actual")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(40, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 106
        Me.Label13.Text = "Cargos"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label13, "Total de cargos")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(120, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 104
        Me.Label12.Text = "Abonos"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label12, "Total de abonos")
        '
        'cmbSigno
        '
        Me.cmbSigno.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSigno.ItemHeight = 13
        Me.cmbSigno.Items.AddRange(New Object() {"", ">", "<", "=", ">=", "<="})
        Me.cmbSigno.Location = New System.Drawing.Point(3, 24)
        Me.cmbSigno.Name = "cmbSigno"
        Me.cmbSigno.Size = New System.Drawing.Size(40, 21)
        Me.cmbSigno.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbSigno, "Signo de comparación")
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(3, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(120, 16)
        Me.Label33.TabIndex = 150
        Me.Label33.Text = "Filtrar por Saldo"
        Me.ToolTip1.SetToolTip(Me.Label33, "Filtrar por saldo")
        '
        'txtImp
        '
        Me.txtImp.Location = New System.Drawing.Point(43, 24)
        Me.txtImp.MaxLength = 12
        Me.txtImp.Name = "txtImp"
        Me.txtImp.Size = New System.Drawing.Size(80, 20)
        Me.txtImp.TabIndex = 0
        Me.txtImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtImp, "Importe a filtrar")
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'lblLoc
        '
        Me.lblLoc.Location = New System.Drawing.Point(8, 8)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(32, 16)
        Me.lblLoc.TabIndex = 112
        Me.lblLoc.Text = "Docs"
        Me.lblLoc.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblLoc, "Numero de documentos")
        '
        'lblDocs
        '
        Me.lblDocs.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocs.Location = New System.Drawing.Point(8, 24)
        Me.lblDocs.Name = "lblDocs"
        Me.lblDocs.Size = New System.Drawing.Size(32, 20)
        Me.lblDocs.TabIndex = 113
        Me.lblDocs.Text = "1"
        Me.lblDocs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDocs, "Numero de documentos")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 151
        Me.Label3.Text = "Tipo de reporte"
        Me.ToolTip1.SetToolTip(Me.Label3, "Filtrar por saldo")
        '
        'radNum
        '
        Me.radNum.Checked = True
        Me.radNum.Location = New System.Drawing.Point(4, 26)
        Me.radNum.Name = "radNum"
        Me.radNum.Size = New System.Drawing.Size(32, 16)
        Me.radNum.TabIndex = 69
        Me.radNum.TabStop = True
        Me.radNum.Text = "#"
        Me.ToolTip1.SetToolTip(Me.radNum, "Ordenado por número")
        '
        'radNom
        '
        Me.radNom.Location = New System.Drawing.Point(36, 26)
        Me.radNom.Name = "radNom"
        Me.radNom.Size = New System.Drawing.Size(32, 16)
        Me.radNom.TabIndex = 141
        Me.radNom.Text = "N"
        Me.ToolTip1.SetToolTip(Me.radNom, "Ordenado por nombre")
        '
        'chkVen
        '
        Me.chkVen.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkVen.Location = New System.Drawing.Point(3, 8)
        Me.chkVen.Name = "chkVen"
        Me.chkVen.Size = New System.Drawing.Size(16, 32)
        Me.chkVen.TabIndex = 70
        Me.chkVen.Text = "V"
        Me.chkVen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.chkVen, "Sólo documentos vencidos")
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 68
        Me.Label4.Text = "Prov"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label4, "Proveedor")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(958, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 152
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'chkAnt
        '
        Me.chkAnt.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkAnt.Location = New System.Drawing.Point(4, 8)
        Me.chkAnt.Name = "chkAnt"
        Me.chkAnt.Size = New System.Drawing.Size(16, 32)
        Me.chkAnt.TabIndex = 70
        Me.chkAnt.Text = "A"
        Me.chkAnt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.chkAnt, "Antigüedad de saldos")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(415, 550)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(247, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdDoc)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 51)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(944, 493)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdDoc
        '
        Me.grdDoc.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdDoc.CaptionForeColor = System.Drawing.Color.White
        Me.grdDoc.CaptionVisible = False
        Me.grdDoc.DataMember = ""
        Me.grdDoc.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDoc.Location = New System.Drawing.Point(8, 8)
        Me.grdDoc.Name = "grdDoc"
        Me.grdDoc.ReadOnly = True
        Me.grdDoc.Size = New System.Drawing.Size(928, 478)
        Me.grdDoc.TabIndex = 57
        Me.grdDoc.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdDoc
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DocP, Me.NumP, Me.FechP, Me.VencP, Me.Prv, Me.NomP, Me.aboP, Me.impP, Me.salP, Me.DiasP})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabDoc"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'DocP
        '
        Me.DocP.Format = ""
        Me.DocP.FormatInfo = Nothing
        Me.DocP.HeaderText = "Documento"
        Me.DocP.MappingName = "aDoc"
        Me.DocP.NullText = ""
        Me.DocP.ReadOnly = True
        Me.DocP.Width = 80
        '
        'NumP
        '
        Me.NumP.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumP.Format = ""
        Me.NumP.FormatInfo = Nothing
        Me.NumP.HeaderText = "Num"
        Me.NumP.MappingName = "aNum"
        Me.NumP.NullText = ""
        Me.NumP.ReadOnly = True
        Me.NumP.Width = 30
        '
        'FechP
        '
        Me.FechP.Format = ""
        Me.FechP.FormatInfo = Nothing
        Me.FechP.HeaderText = "Fecha"
        Me.FechP.MappingName = "aFec"
        Me.FechP.NullText = ""
        Me.FechP.ReadOnly = True
        Me.FechP.Width = 70
        '
        'VencP
        '
        Me.VencP.Format = ""
        Me.VencP.FormatInfo = Nothing
        Me.VencP.HeaderText = "Vence"
        Me.VencP.MappingName = "aVen"
        Me.VencP.NullText = ""
        Me.VencP.ReadOnly = True
        Me.VencP.Width = 70
        '
        'Prv
        '
        Me.Prv.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Prv.Format = ""
        Me.Prv.FormatInfo = Nothing
        Me.Prv.HeaderText = "Prov"
        Me.Prv.MappingName = "aPrv"
        Me.Prv.NullText = ""
        Me.Prv.ReadOnly = True
        Me.Prv.Width = 45
        '
        'NomP
        '
        Me.NomP.Format = ""
        Me.NomP.FormatInfo = Nothing
        Me.NomP.HeaderText = "Nombre del proveedor"
        Me.NomP.MappingName = "aNom"
        Me.NomP.NullText = ""
        Me.NomP.ReadOnly = True
        Me.NomP.Width = 272
        '
        'aboP
        '
        Me.aboP.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.aboP.Format = "#,##0.00"
        Me.aboP.FormatInfo = Nothing
        Me.aboP.HeaderText = "Cargos  ."
        Me.aboP.MappingName = "aAbo"
        Me.aboP.NullText = ""
        Me.aboP.ReadOnly = True
        Me.aboP.Width = 105
        '
        'impP
        '
        Me.impP.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.impP.Format = "#,##0.00"
        Me.impP.FormatInfo = Nothing
        Me.impP.HeaderText = "Abonos  ."
        Me.impP.MappingName = "aDeb"
        Me.impP.NullText = ""
        Me.impP.ReadOnly = True
        Me.impP.Width = 105
        '
        'salP
        '
        Me.salP.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.salP.Format = "#,##0.00"
        Me.salP.FormatInfo = Nothing
        Me.salP.HeaderText = "Saldo  ."
        Me.salP.MappingName = "aSal"
        Me.salP.NullText = ""
        Me.salP.ReadOnly = True
        Me.salP.Width = 105
        '
        'DiasP
        '
        Me.DiasP.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DiasP.Format = ""
        Me.DiasP.FormatInfo = Nothing
        Me.DiasP.HeaderText = "Dias"
        Me.DiasP.MappingName = "aDia"
        Me.DiasP.NullText = ""
        Me.DiasP.ReadOnly = True
        Me.DiasP.Width = 30
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtPrv)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(400, 598)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(72, 48)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblDocs)
        Me.GroupBox4.Controls.Add(Me.lblLoc)
        Me.GroupBox4.Controls.Add(Me.lblSal)
        Me.GroupBox4.Controls.Add(Me.lblCar)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.lblAbo)
        Me.GroupBox4.Location = New System.Drawing.Point(664, 550)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(288, 48)
        Me.GroupBox4.TabIndex = 70
        Me.GroupBox4.TabStop = False
        '
        'fraDiasRot
        '
        Me.fraDiasRot.Controls.Add(Me.txtImp)
        Me.fraDiasRot.Controls.Add(Me.cmbSigno)
        Me.fraDiasRot.Controls.Add(Me.Label33)
        Me.fraDiasRot.Location = New System.Drawing.Point(286, 550)
        Me.fraDiasRot.Name = "fraDiasRot"
        Me.fraDiasRot.Size = New System.Drawing.Size(126, 48)
        Me.fraDiasRot.TabIndex = 2
        Me.fraDiasRot.TabStop = False
        '
        'fraFec
        '
        Me.fraFec.Controls.Add(Me.Label11)
        Me.fraFec.Controls.Add(Me.dtpFechaIni)
        Me.fraFec.Controls.Add(Me.dtpFechaFin)
        Me.fraFec.Controls.Add(Me.Label1)
        Me.fraFec.Location = New System.Drawing.Point(472, 598)
        Me.fraFec.Name = "fraFec"
        Me.fraFec.Size = New System.Drawing.Size(192, 48)
        Me.fraFec.TabIndex = 3
        Me.fraFec.TabStop = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 69
        Me.Label11.Text = "De fecha"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(96, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "A fecha"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.cmbRep)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 550)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(143, 48)
        Me.GroupBox6.TabIndex = 143
        Me.GroupBox6.TabStop = False
        '
        'cmbRep
        '
        Me.cmbRep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRep.Items.AddRange(New Object() {"Subtotal por fecha", "Subtotal por proveedor", "Subtotal por tipo", "Total documentos"})
        Me.cmbRep.Location = New System.Drawing.Point(3, 24)
        Me.cmbRep.Name = "cmbRep"
        Me.cmbRep.Size = New System.Drawing.Size(136, 21)
        Me.cmbRep.TabIndex = 144
        '
        'gbOrd
        '
        Me.gbOrd.Controls.Add(Me.Label5)
        Me.gbOrd.Controls.Add(Me.radNum)
        Me.gbOrd.Controls.Add(Me.radNom)
        Me.gbOrd.Location = New System.Drawing.Point(184, 550)
        Me.gbOrd.Name = "gbOrd"
        Me.gbOrd.Size = New System.Drawing.Size(72, 48)
        Me.gbOrd.TabIndex = 144
        Me.gbOrd.TabStop = False
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(3, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = "Ordenado"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkVen)
        Me.GroupBox5.Location = New System.Drawing.Point(260, 550)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(23, 48)
        Me.GroupBox5.TabIndex = 145
        Me.GroupBox5.TabStop = False
        '
        'fraAnt
        '
        Me.fraAnt.Controls.Add(Me.chkAnt)
        Me.fraAnt.Location = New System.Drawing.Point(158, 550)
        Me.fraAnt.Name = "fraAnt"
        Me.fraAnt.Size = New System.Drawing.Size(23, 48)
        Me.fraAnt.TabIndex = 153
        Me.fraAnt.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.CalcularToolStripButton1, Me.InsertarToolStripButton, Me.ToolStripSeparator2, Me.ReferenciaToolStripButton2, Me.FiltrarToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(958, 44)
        Me.ToolStrip1.TabIndex = 217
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
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'CalcularToolStripButton1
        '
        Me.CalcularToolStripButton1.Image = CType(resources.GetObject("CalcularToolStripButton1.Image"), System.Drawing.Image)
        Me.CalcularToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CalcularToolStripButton1.Name = "CalcularToolStripButton1"
        Me.CalcularToolStripButton1.Size = New System.Drawing.Size(54, 41)
        Me.CalcularToolStripButton1.Text = "&Calcular"
        Me.CalcularToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CalcularToolStripButton1.ToolTipText = "Calcular saldos"
        Me.CalcularToolStripButton1.Visible = False
        '
        'InsertarToolStripButton
        '
        Me.InsertarToolStripButton.Image = CType(resources.GetObject("InsertarToolStripButton.Image"), System.Drawing.Image)
        Me.InsertarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InsertarToolStripButton.Name = "InsertarToolStripButton"
        Me.InsertarToolStripButton.Size = New System.Drawing.Size(50, 41)
        Me.InsertarToolStripButton.Text = "&Insertar"
        Me.InsertarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.InsertarToolStripButton.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'ReferenciaToolStripButton2
        '
        Me.ReferenciaToolStripButton2.Image = CType(resources.GetObject("ReferenciaToolStripButton2.Image"), System.Drawing.Image)
        Me.ReferenciaToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ReferenciaToolStripButton2.Name = "ReferenciaToolStripButton2"
        Me.ReferenciaToolStripButton2.Size = New System.Drawing.Size(66, 41)
        Me.ReferenciaToolStripButton2.Text = "&Referencia"
        Me.ReferenciaToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ReferenciaToolStripButton2.ToolTipText = "Actualizar referencia"
        Me.ReferenciaToolStripButton2.Visible = False
        '
        'FiltrarToolStripButton1
        '
        Me.FiltrarToolStripButton1.Image = CType(resources.GetObject("FiltrarToolStripButton1.Image"), System.Drawing.Image)
        Me.FiltrarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FiltrarToolStripButton1.Name = "FiltrarToolStripButton1"
        Me.FiltrarToolStripButton1.Size = New System.Drawing.Size(41, 41)
        Me.FiltrarToolStripButton1.Text = "&Filtrar"
        Me.FiltrarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 220
        Me.PicLogo.TabStop = False
        '
        'frmCxp_ConsultarDocs
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(958, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.fraAnt)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.gbOrd)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.fraFec)
        Me.Controls.Add(Me.fraDiasRot)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCxp_ConsultarDocs"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Cuentas por Pagar - Consultar Documentos"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.fraDiasRot.ResumeLayout(False)
        Me.fraDiasRot.PerformLayout()
        Me.fraFec.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.gbOrd.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.fraAnt.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
