Namespace TelveNix
    Partial Class frmCxp_TrfMovs
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
        Friend WithEvents pbar1 As System.Windows.Forms.ProgressBar
        Friend WithEvents lblFinProceso As System.Windows.Forms.Label
        Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
        Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
        Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
        Friend WithEvents chkExi As System.Windows.Forms.CheckBox
        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
        Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents IniciarToolStripButton As System.Windows.Forms.ToolStripButton
        Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
        Friend WithEvents imgToolBar As System.Windows.Forms.ImageList

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCxp_TrfMovs))
            Me.GroupBox1 = New System.Windows.Forms.GroupBox
            Me.pbar1 = New System.Windows.Forms.ProgressBar
            Me.lblFinProceso = New System.Windows.Forms.Label
            Me.imgToolBar = New System.Windows.Forms.ImageList(Me.components)
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.chkExi = New System.Windows.Forms.CheckBox
            Me.Label1 = New System.Windows.Forms.Label
            Me.PictureBox1 = New System.Windows.Forms.PictureBox
            Me.GroupBox2 = New System.Windows.Forms.GroupBox
            Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
            Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
            Me.IniciarToolStripButton = New System.Windows.Forms.ToolStripButton
            Me.PicLogo = New System.Windows.Forms.PictureBox
            Me.GroupBox1.SuspendLayout()
            CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.GroupBox2.SuspendLayout()
            Me.ToolStrip1.SuspendLayout()
            CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'GroupBox1
            '
            Me.GroupBox1.Controls.Add(Me.pbar1)
            Me.GroupBox1.Location = New System.Drawing.Point(8, 50)
            Me.GroupBox1.Name = "GroupBox1"
            Me.GroupBox1.Size = New System.Drawing.Size(392, 64)
            Me.GroupBox1.TabIndex = 60
            Me.GroupBox1.TabStop = False
            '
            'pbar1
            '
            Me.pbar1.Location = New System.Drawing.Point(16, 24)
            Me.pbar1.Name = "pbar1"
            Me.pbar1.Size = New System.Drawing.Size(368, 24)
            Me.pbar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
            Me.pbar1.TabIndex = 0
            Me.ToolTip1.SetToolTip(Me.pbar1, "Avance")
            '
            'lblFinProceso
            '
            Me.lblFinProceso.ForeColor = System.Drawing.Color.Blue
            Me.lblFinProceso.Location = New System.Drawing.Point(280, 122)
            Me.lblFinProceso.Name = "lblFinProceso"
            Me.lblFinProceso.Size = New System.Drawing.Size(112, 16)
            Me.lblFinProceso.TabIndex = 61
            '
            'imgToolBar
            '
            Me.imgToolBar.ImageStream = CType(resources.GetObject("imgToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
            Me.imgToolBar.TransparentColor = System.Drawing.Color.Transparent
            Me.imgToolBar.Images.SetKeyName(0, "")
            Me.imgToolBar.Images.SetKeyName(1, "")
            Me.imgToolBar.Images.SetKeyName(2, "")
            '
            'chkExi
            '
            Me.chkExi.Location = New System.Drawing.Point(8, 24)
            Me.chkExi.Name = "chkExi"
            Me.chkExi.Size = New System.Drawing.Size(16, 16)
            Me.chkExi.TabIndex = 67
            Me.ToolTip1.SetToolTip(Me.chkExi, "Transferir existencia en lugar de inventario físico")
            '
            'Label1
            '
            Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            Me.Label1.Location = New System.Drawing.Point(8, 8)
            Me.Label1.Name = "Label1"
            Me.Label1.Size = New System.Drawing.Size(16, 16)
            Me.Label1.TabIndex = 67
            Me.Label1.Text = "E"
            Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
            Me.ToolTip1.SetToolTip(Me.Label1, "Transferir existencia en lugar de inventario físico")
            '
            'PictureBox1
            '
            Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
            Me.PictureBox1.Location = New System.Drawing.Point(160, 159)
            Me.PictureBox1.Name = "PictureBox1"
            Me.PictureBox1.Size = New System.Drawing.Size(40, 32)
            Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
            Me.PictureBox1.TabIndex = 65
            Me.PictureBox1.TabStop = False
            '
            'GroupBox2
            '
            Me.GroupBox2.Controls.Add(Me.chkExi)
            Me.GroupBox2.Controls.Add(Me.Label1)
            Me.GroupBox2.Location = New System.Drawing.Point(112, 151)
            Me.GroupBox2.Name = "GroupBox2"
            Me.GroupBox2.Size = New System.Drawing.Size(32, 48)
            Me.GroupBox2.TabIndex = 66
            Me.GroupBox2.TabStop = False
            Me.GroupBox2.Visible = False
            '
            'ToolStrip1
            '
            Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
            Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.IniciarToolStripButton})
            Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
            Me.ToolStrip1.Name = "ToolStrip1"
            Me.ToolStrip1.Size = New System.Drawing.Size(406, 44)
            Me.ToolStrip1.TabIndex = 223
            Me.ToolStrip1.Text = "ToolStrip1"
            '
            'ToolStripSeparator1
            '
            Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
            Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
            '
            'IniciarToolStripButton
            '
            Me.IniciarToolStripButton.Image = CType(resources.GetObject("IniciarToolStripButton.Image"), System.Drawing.Image)
            Me.IniciarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.IniciarToolStripButton.Name = "IniciarToolStripButton"
            Me.IniciarToolStripButton.Size = New System.Drawing.Size(43, 41)
            Me.IniciarToolStripButton.Text = "&Iniciar"
            Me.IniciarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
            Me.IniciarToolStripButton.ToolTipText = "Iniciar proceso de borrado"
            '
            'PicLogo
            '
            Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
            Me.PicLogo.Location = New System.Drawing.Point(12, 177)
            Me.PicLogo.Name = "PicLogo"
            Me.PicLogo.Size = New System.Drawing.Size(52, 22)
            Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
            Me.PicLogo.TabIndex = 231
            Me.PicLogo.TabStop = False
            '
            'frmCxp_TrfMovs
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.ClientSize = New System.Drawing.Size(406, 211)
            Me.Controls.Add(Me.PicLogo)
            Me.Controls.Add(Me.ToolStrip1)
            Me.Controls.Add(Me.GroupBox2)
            Me.Controls.Add(Me.PictureBox1)
            Me.Controls.Add(Me.GroupBox1)
            Me.Controls.Add(Me.lblFinProceso)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "frmCxp_TrfMovs"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "Sistema de Cuentas por Pagar - Transferir Movimientos"
            Me.GroupBox1.ResumeLayout(False)
            CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.GroupBox2.ResumeLayout(False)
            Me.ToolStrip1.ResumeLayout(False)
            Me.ToolStrip1.PerformLayout()
            CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

    End Class
End Namespace
