Namespace TelveNix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCxp_ConsultarFolFis
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ActualizarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CerrarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.lblCarpeta = New System.Windows.Forms.Label
        Me.chkRfc = New System.Windows.Forms.CheckBox
        Me.grdCfdi = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.UuidC = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.FolC = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.FecC = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.RfcC = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.NomC = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.TotC = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.ArcC = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.lblTot = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1.SuspendLayout()
        CType(Me.grdCfdi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertarToolStripButton, Me.ActualizarToolStripButton, Me.ToolStripSeparator1, Me.CerrarToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(884, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'InsertarToolStripButton
        '
        Me.InsertarToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.InsertarToolStripButton.Name = "InsertarToolStripButton"
        Me.InsertarToolStripButton.Text = "&Insertar"
        Me.InsertarToolStripButton.ToolTipText = "Tomar el folio fiscal seleccionado"
        '
        'ActualizarToolStripButton
        '
        Me.ActualizarToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ActualizarToolStripButton.Name = "ActualizarToolStripButton"
        Me.ActualizarToolStripButton.Text = "&Actualizar"
        Me.ActualizarToolStripButton.ToolTipText = "Volver a leer la carpeta de comprobantes"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'CerrarToolStripButton
        '
        Me.CerrarToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CerrarToolStripButton.Name = "CerrarToolStripButton"
        Me.CerrarToolStripButton.Text = "&Cerrar"
        Me.CerrarToolStripButton.ToolTipText = "Cerrar sin tomar ningún folio"
        '
        'lblCarpeta
        '
        Me.lblCarpeta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCarpeta.AutoEllipsis = True
        Me.lblCarpeta.Location = New System.Drawing.Point(12, 32)
        Me.lblCarpeta.Name = "lblCarpeta"
        Me.lblCarpeta.Size = New System.Drawing.Size(860, 18)
        Me.lblCarpeta.TabIndex = 1
        Me.lblCarpeta.Text = "Carpeta:"
        '
        'chkRfc
        '
        Me.chkRfc.AutoSize = True
        Me.chkRfc.Location = New System.Drawing.Point(12, 54)
        Me.chkRfc.Name = "chkRfc"
        Me.chkRfc.Size = New System.Drawing.Size(160, 17)
        Me.chkRfc.TabIndex = 2
        Me.chkRfc.Text = "Sólo del RFC del proveedor"
        Me.ToolTip1.SetToolTip(Me.chkRfc, "Exhibir sólo los comprobantes emitidos por el proveedor")
        Me.chkRfc.UseVisualStyleBackColor = True
        '
        'grdCfdi
        '
        Me.grdCfdi.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCfdi.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCfdi.CaptionVisible = False
        Me.grdCfdi.DataMember = ""
        Me.grdCfdi.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCfdi.Location = New System.Drawing.Point(12, 78)
        Me.grdCfdi.Name = "grdCfdi"
        Me.grdCfdi.ReadOnly = True
        Me.grdCfdi.Size = New System.Drawing.Size(860, 340)
        Me.grdCfdi.TabIndex = 3
        Me.grdCfdi.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCfdi, "Doble clic o Enter para tomar el folio fiscal")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCfdi
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.UuidC, Me.FolC, Me.FecC, Me.RfcC, Me.NomC, Me.TotC, Me.ArcC})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCfdi"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'UuidC
        '
        Me.UuidC.Format = ""
        Me.UuidC.FormatInfo = Nothing
        Me.UuidC.HeaderText = "Folio fiscal (UUID)"
        Me.UuidC.MappingName = "aUuid"
        Me.UuidC.NullText = ""
        Me.UuidC.ReadOnly = True
        Me.UuidC.Width = 235
        '
        'FolC
        '
        Me.FolC.Format = ""
        Me.FolC.FormatInfo = Nothing
        Me.FolC.HeaderText = "Folio"
        Me.FolC.MappingName = "aFol"
        Me.FolC.NullText = ""
        Me.FolC.ReadOnly = True
        Me.FolC.Width = 70
        '
        'FecC
        '
        Me.FecC.Format = "dd/MM/yyyy"
        Me.FecC.FormatInfo = Nothing
        Me.FecC.HeaderText = "Fecha"
        Me.FecC.MappingName = "aFec"
        Me.FecC.NullText = ""
        Me.FecC.ReadOnly = True
        Me.FecC.Width = 70
        '
        'RfcC
        '
        Me.RfcC.Format = ""
        Me.RfcC.FormatInfo = Nothing
        Me.RfcC.HeaderText = "RFC emisor"
        Me.RfcC.MappingName = "aRfc"
        Me.RfcC.NullText = ""
        Me.RfcC.ReadOnly = True
        Me.RfcC.Width = 95
        '
        'NomC
        '
        Me.NomC.Format = ""
        Me.NomC.FormatInfo = Nothing
        Me.NomC.HeaderText = "Nombre del emisor"
        Me.NomC.MappingName = "aNom"
        Me.NomC.NullText = ""
        Me.NomC.ReadOnly = True
        Me.NomC.Width = 200
        '
        'TotC
        '
        Me.TotC.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.TotC.Format = "#,##0.00"
        Me.TotC.FormatInfo = Nothing
        Me.TotC.HeaderText = "Total ."
        Me.TotC.MappingName = "aTot"
        Me.TotC.NullText = ""
        Me.TotC.ReadOnly = True
        Me.TotC.Width = 85
        '
        'ArcC
        '
        Me.ArcC.Format = ""
        Me.ArcC.FormatInfo = Nothing
        Me.ArcC.HeaderText = "Archivo"
        Me.ArcC.MappingName = "aArc"
        Me.ArcC.NullText = ""
        Me.ArcC.ReadOnly = True
        Me.ArcC.Width = 160
        '
        'lblTot
        '
        Me.lblTot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTot.Location = New System.Drawing.Point(12, 424)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(600, 18)
        Me.lblTot.TabIndex = 4
        Me.lblTot.Text = "0 comprobantes"
        '
        'frmCxp_ConsultarFolFis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 450)
        Me.Controls.Add(Me.lblTot)
        Me.Controls.Add(Me.grdCfdi)
        Me.Controls.Add(Me.chkRfc)
        Me.Controls.Add(Me.lblCarpeta)
        Me.Controls.Add(Me.ToolStrip1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCxp_ConsultarFolFis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Cuentas por Pagar - Consultar folios fiscales (CFDI)"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.grdCfdi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ActualizarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CerrarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblCarpeta As System.Windows.Forms.Label
    Friend WithEvents chkRfc As System.Windows.Forms.CheckBox
    Friend WithEvents grdCfdi As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents UuidC As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FolC As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecC As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents RfcC As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomC As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TotC As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ArcC As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
End Namespace
