Namespace TelveNix
Partial Class frmCxp_ConsultarPagosMult
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents ExhibeTodo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Insertar As System.Windows.Forms.ToolBarButton
    Friend WithEvents Imprimir As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Clave As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdDoc As System.Windows.Forms.DataGrid
    Friend WithEvents Doc As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fec As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Imp As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cli As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Num As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents Abo As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sals As TelveNix.DataGridTextBoxColumnNoActiveCell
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
    Friend WithEvents Dias As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Venc As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DocP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NumP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FechP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VencP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Prv As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents impP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents aboP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents salP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DiasP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DocCH As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NumCH As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecCH As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VenCH As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImpCH As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents AboCH As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SalCH As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DiaCH As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Pago As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblPrv As System.Windows.Forms.Label
    Friend WithEvents lblNomPrv As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn2 As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn3 As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn4 As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn5 As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn6 As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn7 As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn8 As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn9 As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DocCxp As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NumCxp As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecCxp As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VenCxp As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImpCxp As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents AboCxp As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SalCxp As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DiaCxp As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PagCxp As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPag As System.Windows.Forms.TextBox
    Friend WithEvents lblPagos As System.Windows.Forms.Label
    Friend WithEvents lblVen As System.Windows.Forms.Label
    Friend WithEvents lblFec As System.Windows.Forms.Label
    Friend WithEvents lblNum As System.Windows.Forms.Label
    Friend WithEvents lblDoc As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblSaldo As System.Windows.Forms.Label
    Friend WithEvents lblExiTit As System.Windows.Forms.Label
    Friend WithEvents lblImp As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents btnGrabar As System.Windows.Forms.Button

    'El Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms.
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCxp_ConsultarPagosMult))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ExhibeTodo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.Insertar = New System.Windows.Forms.ToolBarButton
        Me.Imprimir = New System.Windows.Forms.ToolBarButton
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblSal = New System.Windows.Forms.Label
        Me.lblAbo = New System.Windows.Forms.Label
        Me.lblCar = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbSigno = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtImp = New System.Windows.Forms.TextBox
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.lblLoc = New System.Windows.Forms.Label
        Me.lblDocs = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblPrv = New System.Windows.Forms.Label
        Me.lblNomPrv = New System.Windows.Forms.Label
        Me.txtPag = New System.Windows.Forms.TextBox
        Me.lblPagos = New System.Windows.Forms.Label
        Me.lblVen = New System.Windows.Forms.Label
        Me.lblFec = New System.Windows.Forms.Label
        Me.lblNum = New System.Windows.Forms.Label
        Me.lblDoc = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblSaldo = New System.Windows.Forms.Label
        Me.lblExiTit = New System.Windows.Forms.Label
        Me.lblImp = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblDias = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.btnBorrar = New System.Windows.Forms.Button()
        Me.btnGrabar = New System.Windows.Forms.Button()
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdDoc = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DocCxp = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.NumCxp = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.FecCxp = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.VenCxp = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.ImpCxp = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.AboCxp = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.SalCxp = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.DiaCxp = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.PagCxp = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.fraDiasRot = New System.Windows.Forms.GroupBox
        Me.fraFec = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.DataGridTextBoxColumn1 = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.DataGridTextBoxColumn2 = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.DataGridTextBoxColumn3 = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.DataGridTextBoxColumn4 = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.DataGridTextBoxColumn5 = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.DataGridTextBoxColumn6 = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.DataGridTextBoxColumn7 = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.DataGridTextBoxColumn8 = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.DataGridTextBoxColumn9 = New TelveNix.DataGridTextBoxColumnNoActiveCell()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.fraDiasRot.SuspendLayout()
        Me.fraFec.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3, Me.ExhibeTodo, Me.ToolBarButton4, Me.Insertar, Me.ToolBarButton2, Me.Imprimir})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(790, 28)
        Me.tbaPrincipal.TabIndex = 64
        '
        'ExhibeTodo
        '
        Me.ExhibeTodo.ImageIndex = 3
        Me.ExhibeTodo.Name = "ExhibeTodo"
        Me.ExhibeTodo.ToolTipText = "Exhibe Todo"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Name = "ToolBarButton4"
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Insertar
        '
        Me.Insertar.ImageIndex = 2
        Me.Insertar.Name = "Insertar"
        Me.Insertar.ToolTipText = "Insertar"
        '
        'Imprimir
        '
        Me.Imprimir.ImageIndex = 1
        Me.Imprimir.Name = "Imprimir"
        Me.Imprimir.ToolTipText = "Imprimir"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        '
        'lblSal
        '
        Me.lblSal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSal.Location = New System.Drawing.Point(200, 24)
        Me.lblSal.Name = "lblSal"
        Me.lblSal.Size = New System.Drawing.Size(80, 20)
        Me.lblSal.TabIndex = 111
        Me.lblSal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSal, "Saldo actual")
        '
        'lblAbo
        '
        Me.lblAbo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAbo.Location = New System.Drawing.Point(120, 24)
        Me.lblAbo.Name = "lblAbo"
        Me.lblAbo.Size = New System.Drawing.Size(80, 20)
        Me.lblAbo.TabIndex = 110
        Me.lblAbo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblAbo, "Total de abonos")
        '
        'lblCar
        '
        Me.lblCar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCar.Location = New System.Drawing.Point(40, 24)
        Me.lblCar.Name = "lblCar"
        Me.lblCar.Size = New System.Drawing.Size(80, 20)
        Me.lblCar.TabIndex = 109
        Me.lblCar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCar, "Total de cargos")
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(200, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 16)
        Me.Label14.TabIndex = 108
        Me.Label14.Text = "Saldo"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label14, "Saldo actual")
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Location = New System.Drawing.Point(120, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 106
        Me.Label13.Text = "Pagos"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Total de cargos")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(40, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 104
        Me.Label12.Text = "Importe"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Total de abonos")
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
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label33.Location = New System.Drawing.Point(8, 8)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(120, 16)
        Me.Label33.TabIndex = 150
        Me.Label33.Text = "Filtrar por Saldo"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label33, "Filtrar por saldo")
        '
        'txtImp
        '
        Me.txtImp.Location = New System.Drawing.Point(48, 24)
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
        Me.lblLoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLoc.Location = New System.Drawing.Point(8, 8)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(32, 16)
        Me.lblLoc.TabIndex = 112
        Me.lblLoc.Text = "Docs"
        Me.lblLoc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblLoc, "Numero de documentos")
        '
        'lblDocs
        '
        Me.lblDocs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocs.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocs.Location = New System.Drawing.Point(8, 24)
        Me.lblDocs.Name = "lblDocs"
        Me.lblDocs.Size = New System.Drawing.Size(32, 20)
        Me.lblDocs.TabIndex = 113
        Me.lblDocs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDocs, "Numero de documentos")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 20)
        Me.Label8.TabIndex = 115
        Me.Label8.Text = "Proveedor"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label8, "Proveedor")
        '
        'lblPrv
        '
        Me.lblPrv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPrv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPrv.Location = New System.Drawing.Point(88, 8)
        Me.lblPrv.Name = "lblPrv"
        Me.lblPrv.Size = New System.Drawing.Size(48, 20)
        Me.lblPrv.TabIndex = 116
        Me.lblPrv.Text = "99999"
        Me.lblPrv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPrv, "Numero de proveedor")
        '
        'lblNomPrv
        '
        Me.lblNomPrv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNomPrv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomPrv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNomPrv.Location = New System.Drawing.Point(144, 8)
        Me.lblNomPrv.Name = "lblNomPrv"
        Me.lblNomPrv.Size = New System.Drawing.Size(616, 20)
        Me.lblNomPrv.TabIndex = 117
        Me.lblNomPrv.Text = "PROVEEDOR EJEMPLO SA DE CV"
        Me.lblNomPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNomPrv, "Nombre del proveedor")
        '
        'txtPag
        '
        Me.txtPag.Location = New System.Drawing.Point(648, 24)
        Me.txtPag.Name = "txtPag"
        Me.txtPag.Size = New System.Drawing.Size(88, 20)
        Me.txtPag.TabIndex = 120
        Me.txtPag.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPag, "Importe del pago")
        '
        'lblPagos
        '
        Me.lblPagos.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPagos.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPagos.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPagos.Location = New System.Drawing.Point(376, 24)
        Me.lblPagos.Name = "lblPagos"
        Me.lblPagos.Size = New System.Drawing.Size(80, 20)
        Me.lblPagos.TabIndex = 119
        Me.lblPagos.Text = "9,999,999.99"
        Me.lblPagos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPagos, "Pagos realizados al documento")
        '
        'lblVen
        '
        Me.lblVen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVen.Location = New System.Drawing.Point(224, 24)
        Me.lblVen.Name = "lblVen"
        Me.lblVen.Size = New System.Drawing.Size(72, 20)
        Me.lblVen.TabIndex = 118
        Me.lblVen.Text = "25/12/2009"
        Me.lblVen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblVen, "Fecha de vencimiento")
        '
        'lblFec
        '
        Me.lblFec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFec.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFec.Location = New System.Drawing.Point(152, 24)
        Me.lblFec.Name = "lblFec"
        Me.lblFec.Size = New System.Drawing.Size(72, 20)
        Me.lblFec.TabIndex = 117
        Me.lblFec.Text = "25/12/2009"
        Me.lblFec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFec, "Fecha del documento")
        '
        'lblNum
        '
        Me.lblNum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNum.Location = New System.Drawing.Point(120, 24)
        Me.lblNum.Name = "lblNum"
        Me.lblNum.Size = New System.Drawing.Size(32, 20)
        Me.lblNum.TabIndex = 116
        Me.lblNum.Text = "999"
        Me.lblNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblNum, "Numero")
        '
        'lblDoc
        '
        Me.lblDoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDoc.Location = New System.Drawing.Point(40, 24)
        Me.lblDoc.Name = "lblDoc"
        Me.lblDoc.Size = New System.Drawing.Size(80, 20)
        Me.lblDoc.TabIndex = 115
        Me.lblDoc.Text = "1234567890"
        Me.lblDoc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDoc, "Documento")
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(40, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 114
        Me.Label7.Text = "Documento"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label7, "Descripción del insumo o básico")
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Location = New System.Drawing.Point(120, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 16)
        Me.Label6.TabIndex = 113
        Me.Label6.Text = "Num"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label6, "Descripción del insumo o básico")
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(224, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.TabIndex = 112
        Me.Label5.Text = "Vencimiento"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Fecha de vencimiento")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(456, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 111
        Me.Label4.Text = "Saldo actual"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Saldo actual")
        '
        'lblSaldo
        '
        Me.lblSaldo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSaldo.Location = New System.Drawing.Point(456, 24)
        Me.lblSaldo.Name = "lblSaldo"
        Me.lblSaldo.Size = New System.Drawing.Size(80, 20)
        Me.lblSaldo.TabIndex = 110
        Me.lblSaldo.Text = "9,999,999.99"
        Me.lblSaldo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSaldo, "Saldo actual")
        '
        'lblExiTit
        '
        Me.lblExiTit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExiTit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExiTit.Location = New System.Drawing.Point(296, 8)
        Me.lblExiTit.Name = "lblExiTit"
        Me.lblExiTit.Size = New System.Drawing.Size(80, 16)
        Me.lblExiTit.TabIndex = 108
        Me.lblExiTit.Text = "Importe"
        Me.lblExiTit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblExiTit, "Importe del documento")
        '
        'lblImp
        '
        Me.lblImp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblImp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblImp.Location = New System.Drawing.Point(296, 24)
        Me.lblImp.Name = "lblImp"
        Me.lblImp.Size = New System.Drawing.Size(80, 20)
        Me.lblImp.TabIndex = 107
        Me.lblImp.Text = "9,999,999.99"
        Me.lblImp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblImp, "Importe del documento")
        '
        'Label27
        '
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label27.Location = New System.Drawing.Point(648, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 16)
        Me.Label27.TabIndex = 102
        Me.Label27.Text = "Pago"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label27, "Pago")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(152, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 94
        Me.Label2.Text = "Fecha"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Fecha del documento")
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.Location = New System.Drawing.Point(376, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 16)
        Me.Label17.TabIndex = 98
        Me.Label17.Text = "Pagos"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label17, "Pagos realizados al documento")
        '
        'lblDias
        '
        Me.lblDias.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDias.Location = New System.Drawing.Point(536, 24)
        Me.lblDias.Name = "lblDias"
        Me.lblDias.Size = New System.Drawing.Size(40, 20)
        Me.lblDias.TabIndex = 3
        Me.lblDias.Text = "999"
        Me.lblDias.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDias, "Dias de vencimiento")
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(536, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(40, 16)
        Me.Label26.TabIndex = 96
        Me.Label26.Text = "Dias"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label26, "Dias de vencimiento")
        '
        'btnBorrar
        '
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.Location = New System.Drawing.Point(8, 16)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(24, 24)
        Me.btnBorrar.TabIndex = 76
        Me.ToolTip1.SetToolTip(Me.btnBorrar, "Borrar el registro")
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(744, 16)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 121
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar el registro")
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(92, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 65
        Me.PicLogo.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdDoc)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(776, 168)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdDoc
        '
        Me.grdDoc.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdDoc.CaptionForeColor = System.Drawing.Color.White
        Me.grdDoc.CaptionText = "DOCUMENTOS"
        Me.grdDoc.CaptionVisible = False
        Me.grdDoc.DataMember = ""
        Me.grdDoc.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDoc.Location = New System.Drawing.Point(8, 8)
        Me.grdDoc.Name = "grdDoc"
        Me.grdDoc.ReadOnly = True
        Me.grdDoc.Size = New System.Drawing.Size(760, 152)
        Me.grdDoc.TabIndex = 57
        Me.grdDoc.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdDoc
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn4, Me.DataGridTextBoxColumn5, Me.DataGridTextBoxColumn6, Me.DataGridTextBoxColumn7, Me.DataGridTextBoxColumn8, Me.DataGridTextBoxColumn9})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle2.MappingName = "tabDoc"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DocCxp, Me.NumCxp, Me.FecCxp, Me.VenCxp, Me.ImpCxp, Me.AboCxp, Me.SalCxp, Me.DiaCxp, Me.PagCxp})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabDoc"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "PAGOS"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 8)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(760, 268)
        Me.grdCdx.TabIndex = 57
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DocCxp
        '
        Me.DocCxp.Format = ""
        Me.DocCxp.FormatInfo = Nothing
        Me.DocCxp.HeaderText = "Documento"
        Me.DocCxp.MappingName = "aDoc"
        Me.DocCxp.NullText = ""
        Me.DocCxp.ReadOnly = True
        Me.DocCxp.Width = 80
        '
        'NumCxp
        '
        Me.NumCxp.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumCxp.Format = ""
        Me.NumCxp.FormatInfo = Nothing
        Me.NumCxp.HeaderText = "Num"
        Me.NumCxp.MappingName = "aNum"
        Me.NumCxp.NullText = ""
        Me.NumCxp.ReadOnly = True
        Me.NumCxp.Width = 30
        '
        'FecCxp
        '
        Me.FecCxp.Format = ""
        Me.FecCxp.FormatInfo = Nothing
        Me.FecCxp.HeaderText = "  Fecha"
        Me.FecCxp.MappingName = "aFec"
        Me.FecCxp.NullText = ""
        Me.FecCxp.ReadOnly = True
        Me.FecCxp.Width = 70
        '
        'VenCxp
        '
        Me.VenCxp.Format = ""
        Me.VenCxp.FormatInfo = Nothing
        Me.VenCxp.HeaderText = "  Vence"
        Me.VenCxp.MappingName = "aVen"
        Me.VenCxp.NullText = ""
        Me.VenCxp.ReadOnly = True
        Me.VenCxp.Width = 70
        '
        'ImpCxp
        '
        Me.ImpCxp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ImpCxp.Format = "#,##0.00"
        Me.ImpCxp.FormatInfo = Nothing
        Me.ImpCxp.HeaderText = "Importe  ."
        Me.ImpCxp.MappingName = "aImp"
        Me.ImpCxp.NullText = ""
        Me.ImpCxp.ReadOnly = True
        Me.ImpCxp.Width = 105
        '
        'AboCxp
        '
        Me.AboCxp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.AboCxp.Format = "#,##0.00"
        Me.AboCxp.FormatInfo = Nothing
        Me.AboCxp.HeaderText = "Pagos  ."
        Me.AboCxp.MappingName = "aAbo"
        Me.AboCxp.NullText = ""
        Me.AboCxp.ReadOnly = True
        Me.AboCxp.Width = 105
        '
        'SalCxp
        '
        Me.SalCxp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SalCxp.Format = "#,##0.00"
        Me.SalCxp.FormatInfo = Nothing
        Me.SalCxp.HeaderText = "Saldo  ."
        Me.SalCxp.MappingName = "aSal"
        Me.SalCxp.NullText = ""
        Me.SalCxp.ReadOnly = True
        Me.SalCxp.Width = 105
        '
        'DiaCxp
        '
        Me.DiaCxp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DiaCxp.Format = ""
        Me.DiaCxp.FormatInfo = Nothing
        Me.DiaCxp.HeaderText = "Dias  ."
        Me.DiaCxp.MappingName = "aDia"
        Me.DiaCxp.NullText = ""
        Me.DiaCxp.ReadOnly = True
        Me.DiaCxp.Width = 38
        '
        'PagCxp
        '
        Me.PagCxp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PagCxp.Format = "#,##0.00"
        Me.PagCxp.FormatInfo = Nothing
        Me.PagCxp.HeaderText = "Pago  ."
        Me.PagCxp.MappingName = "aPago"
        Me.PagCxp.NullText = ""
        Me.PagCxp.ReadOnly = True
        Me.PagCxp.Width = 101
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
        Me.GroupBox4.Controls.Add(Me.lblAbo)
        Me.GroupBox4.Controls.Add(Me.lblCar)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Location = New System.Drawing.Point(496, 232)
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
        Me.fraDiasRot.Location = New System.Drawing.Point(168, 232)
        Me.fraDiasRot.Name = "fraDiasRot"
        Me.fraDiasRot.Size = New System.Drawing.Size(136, 48)
        Me.fraDiasRot.TabIndex = 2
        Me.fraDiasRot.TabStop = False
        '
        'fraFec
        '
        Me.fraFec.Controls.Add(Me.Label11)
        Me.fraFec.Controls.Add(Me.dtpFechaIni)
        Me.fraFec.Controls.Add(Me.dtpFechaFin)
        Me.fraFec.Controls.Add(Me.Label1)
        Me.fraFec.Location = New System.Drawing.Point(304, 232)
        Me.fraFec.Name = "fraFec"
        Me.fraFec.Size = New System.Drawing.Size(192, 48)
        Me.fraFec.TabIndex = 3
        Me.fraFec.TabStop = False
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 69
        Me.Label11.Text = "De fecha"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(96, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "A fecha"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblNomPrv)
        Me.GroupBox2.Controls.Add(Me.lblPrv)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(776, 32)
        Me.GroupBox2.TabIndex = 72
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 336)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(776, 282)
        Me.GroupBox3.TabIndex = 73
        Me.GroupBox3.TabStop = False
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Documento"
        Me.DataGridTextBoxColumn1.MappingName = "aDoc"
        Me.DataGridTextBoxColumn1.NullText = ""
        Me.DataGridTextBoxColumn1.ReadOnly = True
        Me.DataGridTextBoxColumn1.Width = 80
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Num"
        Me.DataGridTextBoxColumn2.MappingName = "aNum"
        Me.DataGridTextBoxColumn2.NullText = ""
        Me.DataGridTextBoxColumn2.ReadOnly = True
        Me.DataGridTextBoxColumn2.Width = 30
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "  Fecha"
        Me.DataGridTextBoxColumn3.MappingName = "aFec"
        Me.DataGridTextBoxColumn3.NullText = ""
        Me.DataGridTextBoxColumn3.ReadOnly = True
        Me.DataGridTextBoxColumn3.Width = 70
        '
        'DataGridTextBoxColumn4
        '
        Me.DataGridTextBoxColumn4.Format = ""
        Me.DataGridTextBoxColumn4.FormatInfo = Nothing
        Me.DataGridTextBoxColumn4.HeaderText = "  Vence"
        Me.DataGridTextBoxColumn4.MappingName = "aVen"
        Me.DataGridTextBoxColumn4.NullText = ""
        Me.DataGridTextBoxColumn4.ReadOnly = True
        Me.DataGridTextBoxColumn4.Width = 70
        '
        'DataGridTextBoxColumn5
        '
        Me.DataGridTextBoxColumn5.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn5.Format = "#,##0.00"
        Me.DataGridTextBoxColumn5.FormatInfo = Nothing
        Me.DataGridTextBoxColumn5.HeaderText = "Importe  ."
        Me.DataGridTextBoxColumn5.MappingName = "aImp"
        Me.DataGridTextBoxColumn5.NullText = ""
        Me.DataGridTextBoxColumn5.ReadOnly = True
        Me.DataGridTextBoxColumn5.Width = 105
        '
        'DataGridTextBoxColumn6
        '
        Me.DataGridTextBoxColumn6.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn6.Format = "#,##0.00"
        Me.DataGridTextBoxColumn6.FormatInfo = Nothing
        Me.DataGridTextBoxColumn6.HeaderText = "Pagos  ."
        Me.DataGridTextBoxColumn6.MappingName = "aAbo"
        Me.DataGridTextBoxColumn6.NullText = ""
        Me.DataGridTextBoxColumn6.ReadOnly = True
        Me.DataGridTextBoxColumn6.Width = 105
        '
        'DataGridTextBoxColumn7
        '
        Me.DataGridTextBoxColumn7.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn7.Format = "#,##0.00"
        Me.DataGridTextBoxColumn7.FormatInfo = Nothing
        Me.DataGridTextBoxColumn7.HeaderText = "Saldo  ."
        Me.DataGridTextBoxColumn7.MappingName = "aSal"
        Me.DataGridTextBoxColumn7.NullText = ""
        Me.DataGridTextBoxColumn7.ReadOnly = True
        Me.DataGridTextBoxColumn7.Width = 105
        '
        'DataGridTextBoxColumn8
        '
        Me.DataGridTextBoxColumn8.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn8.Format = ""
        Me.DataGridTextBoxColumn8.FormatInfo = Nothing
        Me.DataGridTextBoxColumn8.HeaderText = "Dias  ."
        Me.DataGridTextBoxColumn8.MappingName = "aDia"
        Me.DataGridTextBoxColumn8.NullText = ""
        Me.DataGridTextBoxColumn8.ReadOnly = True
        Me.DataGridTextBoxColumn8.Width = 38
        '
        'DataGridTextBoxColumn9
        '
        Me.DataGridTextBoxColumn9.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn9.Format = "#,##0.00"
        Me.DataGridTextBoxColumn9.FormatInfo = Nothing
        Me.DataGridTextBoxColumn9.HeaderText = "Pago  ."
        Me.DataGridTextBoxColumn9.MappingName = "aPago"
        Me.DataGridTextBoxColumn9.NullText = ""
        Me.DataGridTextBoxColumn9.ReadOnly = True
        Me.DataGridTextBoxColumn9.Width = 101
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.btnGrabar)
        Me.GroupBox9.Controls.Add(Me.txtPag)
        Me.GroupBox9.Controls.Add(Me.lblPagos)
        Me.GroupBox9.Controls.Add(Me.lblVen)
        Me.GroupBox9.Controls.Add(Me.lblFec)
        Me.GroupBox9.Controls.Add(Me.lblNum)
        Me.GroupBox9.Controls.Add(Me.lblDoc)
        Me.GroupBox9.Controls.Add(Me.Label7)
        Me.GroupBox9.Controls.Add(Me.Label6)
        Me.GroupBox9.Controls.Add(Me.Label5)
        Me.GroupBox9.Controls.Add(Me.Label4)
        Me.GroupBox9.Controls.Add(Me.lblSaldo)
        Me.GroupBox9.Controls.Add(Me.lblExiTit)
        Me.GroupBox9.Controls.Add(Me.lblImp)
        Me.GroupBox9.Controls.Add(Me.Label27)
        Me.GroupBox9.Controls.Add(Me.Label2)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Controls.Add(Me.lblDias)
        Me.GroupBox9.Controls.Add(Me.Label26)
        Me.GroupBox9.Controls.Add(Me.btnBorrar)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 288)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(776, 48)
        Me.GroupBox9.TabIndex = 74
        Me.GroupBox9.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(8, 280)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(776, 8)
        Me.GroupBox5.TabIndex = 75
        Me.GroupBox5.TabStop = False
        '
        'frmCxp_ConsultarPagosMult
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(790, 668)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.fraFec)
        Me.Controls.Add(Me.fraDiasRot)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCxp_ConsultarPagosMult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Cuentas por Pagar - Pagos Múltiples"
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.fraDiasRot.ResumeLayout(False)
        Me.fraDiasRot.PerformLayout()
        Me.fraFec.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
