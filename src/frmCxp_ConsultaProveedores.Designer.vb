Namespace TelveNix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCxp_ConsultaProveedores
    Inherits TelveNix.frmCxp_ConsultaCatalogo

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Prv = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.Nom = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.Rfc = New TelveNix.DataGridTextBoxColumnNoActiveCell
        Me.SuspendLayout()
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Prv, Me.Nom, Me.Rfc})
        '
        'Prv
        '
        Me.Prv.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Prv.Format = ""
        Me.Prv.FormatInfo = Nothing
        Me.Prv.HeaderText = "Proveedor"
        Me.Prv.MappingName = "aPrv"
        Me.Prv.NullText = ""
        Me.Prv.ReadOnly = True
        Me.Prv.Width = 60
        '
        'Nom
        '
        Me.Nom.Format = ""
        Me.Nom.FormatInfo = Nothing
        Me.Nom.HeaderText = "Nombre"
        Me.Nom.MappingName = "aNom"
        Me.Nom.NullText = ""
        Me.Nom.ReadOnly = True
        Me.Nom.Width = 255
        '
        'Rfc
        '
        Me.Rfc.Format = ""
        Me.Rfc.FormatInfo = Nothing
        Me.Rfc.HeaderText = "R.F.C."
        Me.Rfc.MappingName = "aRfc"
        Me.Rfc.NullText = ""
        Me.Rfc.ReadOnly = True
        Me.Rfc.Width = 105
        '
        'frmCxp_ConsultaProveedores
        '
        Me.Name = "frmCxp_ConsultaProveedores"
        Me.Text = "Sistema de Cuentas por Pagar - Consultar proveedores"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Prv As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Rfc As TelveNix.DataGridTextBoxColumnNoActiveCell
End Class
End Namespace
