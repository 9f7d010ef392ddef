Namespace TelveNix
Partial Class frmCxp_ManModCdx
    Inherits System.Windows.Forms.Form

    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents DocP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NumP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FecP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VencP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ImpP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents AboP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SalP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PrvP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PolP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ConcP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DebP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents HabP As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtPrv As System.Windows.Forms.TextBox
    Friend WithEvents cmnuConPrv As System.Windows.Forms.ContextMenu
    Friend WithEvents mniConPrv As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LimpiarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents panCnt As System.Windows.Forms.Panel
    Friend WithEvents lblBDCnt As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LimpiarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InsertarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkDes As System.Windows.Forms.CheckBox
End Class
End Namespace
