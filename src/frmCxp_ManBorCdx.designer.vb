Namespace TelveNix
Partial Class frmCxp_ManBorCdx
    Inherits System.Windows.Forms.Form

    Friend WithEvents CliP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PolP As TelveNix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BorrarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents LimpiarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents panCnt As System.Windows.Forms.Panel
    Friend WithEvents lblBDCnt As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkDes As System.Windows.Forms.CheckBox
End Class
End Namespace
