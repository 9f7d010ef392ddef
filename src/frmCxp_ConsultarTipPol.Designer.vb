Namespace TelveNix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCxp_ConsultarTipPol
    Inherits TelveNix.frmCxp_ConsultaCatalogo

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Cve = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.Des = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.SuspendLayout()
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Cve, Me.Des})
        '
        'Cve
        '
        Me.Cve.Format = ""
        Me.Cve.FormatInfo = Nothing
        Me.Cve.HeaderText = "Tipo"
        Me.Cve.MappingName = "aCve"
        Me.Cve.NullText = ""
        Me.Cve.ReadOnly = True
        Me.Cve.Width = 50
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "Descripción"
        Me.Des.MappingName = "aDes"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 370
        '
        'frmCxp_ConsultarTipPol
        '
        Me.Name = "frmCxp_ConsultarTipPol"
        Me.Text = "Sistema de Cuentas por Pagar - Consultar tipos de póliza"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cve As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As TelveNix.DataGridTextBoxColumnNoActiveCell
End Class
End Namespace
