Namespace TelveNix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCxp_ImpReportes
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
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.AnteriorToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.lblPagina = New System.Windows.Forms.ToolStripLabel
        Me.SiguienteToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.AlejarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.AcercarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.CerrarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.pnlVista = New System.Windows.Forms.Panel
        Me.picPagina = New System.Windows.Forms.PictureBox
        Me.ToolStrip1.SuspendLayout()
        Me.pnlVista.SuspendLayout()
        CType(Me.picPagina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImprimirToolStripButton, Me.ToolStripSeparator1, Me.AnteriorToolStripButton, Me.lblPagina, Me.SiguienteToolStripButton, Me.ToolStripSeparator2, Me.AlejarToolStripButton, Me.AcercarToolStripButton, Me.ToolStripSeparator3, Me.CerrarToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(900, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir el reporte"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'AnteriorToolStripButton
        '
        Me.AnteriorToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AnteriorToolStripButton.Name = "AnteriorToolStripButton"
        Me.AnteriorToolStripButton.Text = "< &Anterior"
        Me.AnteriorToolStripButton.ToolTipText = "Página anterior"
        '
        'lblPagina
        '
        Me.lblPagina.Name = "lblPagina"
        Me.lblPagina.Text = "Página 1 de 1"
        '
        'SiguienteToolStripButton
        '
        Me.SiguienteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.SiguienteToolStripButton.Name = "SiguienteToolStripButton"
        Me.SiguienteToolStripButton.Text = "&Siguiente >"
        Me.SiguienteToolStripButton.ToolTipText = "Página siguiente"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'AlejarToolStripButton
        '
        Me.AlejarToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AlejarToolStripButton.Name = "AlejarToolStripButton"
        Me.AlejarToolStripButton.Text = "Alejar (-)"
        Me.AlejarToolStripButton.ToolTipText = "Reducir la vista"
        '
        'AcercarToolStripButton
        '
        Me.AcercarToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.AcercarToolStripButton.Name = "AcercarToolStripButton"
        Me.AcercarToolStripButton.Text = "Acercar (+)"
        Me.AcercarToolStripButton.ToolTipText = "Ampliar la vista"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'CerrarToolStripButton
        '
        Me.CerrarToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CerrarToolStripButton.Name = "CerrarToolStripButton"
        Me.CerrarToolStripButton.Text = "&Cerrar"
        Me.CerrarToolStripButton.ToolTipText = "Cerrar la ventana"
        '
        'pnlVista
        '
        Me.pnlVista.AutoScroll = True
        Me.pnlVista.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.pnlVista.Controls.Add(Me.picPagina)
        Me.pnlVista.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlVista.Location = New System.Drawing.Point(0, 25)
        Me.pnlVista.Name = "pnlVista"
        Me.pnlVista.Size = New System.Drawing.Size(900, 675)
        Me.pnlVista.TabIndex = 1
        '
        'picPagina
        '
        Me.picPagina.BackColor = System.Drawing.Color.White
        Me.picPagina.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPagina.Location = New System.Drawing.Point(10, 10)
        Me.picPagina.Name = "picPagina"
        Me.picPagina.Size = New System.Drawing.Size(850, 1100)
        Me.picPagina.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPagina.TabIndex = 0
        Me.picPagina.TabStop = False
        '
        'frmCxp_ImpReportes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 700)
        Me.Controls.Add(Me.pnlVista)
        Me.Controls.Add(Me.ToolStrip1)
        Me.MinimizeBox = False
        Me.Name = "frmCxp_ImpReportes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Cuentas por Pagar - Reporte"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlVista.ResumeLayout(False)
        Me.pnlVista.PerformLayout()
        CType(Me.picPagina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnteriorToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblPagina As System.Windows.Forms.ToolStripLabel
    Friend WithEvents SiguienteToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AlejarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AcercarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CerrarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlVista As System.Windows.Forms.Panel
    Friend WithEvents picPagina As System.Windows.Forms.PictureBox
End Class
End Namespace
