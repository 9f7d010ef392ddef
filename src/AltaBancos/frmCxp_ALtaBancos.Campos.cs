// The rest of the partial class frmCxp_ALtaBancos (its designer part is ../frmCxp_ALtaBancos.cs):
// the controls the designer creates, the constructor and Dispose. The designer's
// this.ClientSize/AutoScaleBaseSize are the form's own properties (no fields of those names here,
// or the form would keep the default size). The handlers are in frmCxp_ALtaBancos.Codigo.cs.
namespace TelveNix
{
	public partial class frmCxp_ALtaBancos
	{
		private System.ComponentModel.IContainer components;
		internal System.Windows.Forms.ToolBarButton BorraCtaContab;
		/// <summary>
		/// Proceso_clave enables this only when the typed bank was found in ChpBan, and
		/// Inicializar_campos disables it again.
		/// </summary>
		internal System.Windows.Forms.ToolBarButton Borrar;
		internal System.Windows.Forms.ToolBarButton BorrarCtaComp;
		internal System.Windows.Forms.ToolBarButton BorrarLogo;
		internal System.Windows.Forms.ToolBarButton Cancelar;
		internal System.Windows.Forms.ToolBarButton ConsultarCuentas;
		/// <summary>
		/// Each validation clears the marks on its own fields before setting new ones, so an old
		/// message does not outlive a corrected value.
		/// </summary>
		internal System.Windows.Forms.ErrorProvider ErrorProv;
		/// <summary>
		/// ActivarInactivar_campos enables this in every state, and Proceso_grabar repeats the
		/// lookup and validation itself.
		/// </summary>
		internal System.Windows.Forms.ToolBarButton Grabar;
		internal System.Windows.Forms.GroupBox GroupBox1;
		internal System.Windows.Forms.GroupBox GroupBox4;
		internal System.Windows.Forms.GroupBox GroupBox6;
		internal System.Windows.Forms.GroupBox GroupBox9;
		internal System.Windows.Forms.Label Label1;
		internal System.Windows.Forms.Label Label10;
		internal System.Windows.Forms.Label Label13;
		internal System.Windows.Forms.Label Label14;
		internal System.Windows.Forms.Label Label2;
		internal System.Windows.Forms.Label Label3;
		internal System.Windows.Forms.Label Label4;
		internal System.Windows.Forms.Label Label5;
		internal System.Windows.Forms.Label Label6;
		internal System.Windows.Forms.Label Label8;
		internal System.Windows.Forms.Label Label9;
		internal System.Windows.Forms.PictureBox PicLogo;
		internal System.Windows.Forms.PictureBox PicLogoBanco;
		internal System.Windows.Forms.ToolBarButton ToolBarButton1;
		internal System.Windows.Forms.ToolBarButton ToolBarButton10;
		internal System.Windows.Forms.ToolBarButton ToolBarButton11;
		internal System.Windows.Forms.ToolBarButton ToolBarButton12;
		internal System.Windows.Forms.ToolBarButton ToolBarButton13;
		internal System.Windows.Forms.ToolBarButton ToolBarButton14;
		internal System.Windows.Forms.ToolBarButton ToolBarButton15;
		internal System.Windows.Forms.ToolBarButton ToolBarButton2;
		internal System.Windows.Forms.ToolBarButton ToolBarButton3;
		internal System.Windows.Forms.ToolBarButton ToolBarButton4;
		internal System.Windows.Forms.ToolBarButton ToolBarButton5;
		internal System.Windows.Forms.ToolBarButton ToolBarButton6;
		internal System.Windows.Forms.ToolBarButton ToolBarButton7;
		internal System.Windows.Forms.ToolBarButton ToolBarButton8;
		internal System.Windows.Forms.ToolBarButton ToolBarButton9;
		internal System.Windows.Forms.ToolTip ToolTip1;
		/// <summary>
		/// This holds logo file names; index -1 means no logo, and that is saved as NULL.
		/// </summary>
		internal System.Windows.Forms.ComboBox cmbBan;
		internal System.Windows.Forms.ContextMenu cmnCatCen;
		internal System.Windows.Forms.ContextMenu cmnCtaContab;
		internal System.Windows.Forms.MenuItem cmnuConCatCen;
		internal System.Windows.Forms.ContextMenu cmnuCtaComp;
		internal System.Windows.Forms.ToolStripMenuItem cmsBancosSat;
		internal System.Windows.Forms.ContextMenuStrip cmsConBanSat;
		/// <summary>
		/// Conectar_eventos attaches this menu to txtNom.
		/// </summary>
		internal System.Windows.Forms.ContextMenuStrip cmsConBancos;
		internal System.Windows.Forms.GroupBox fraCom;
		internal System.Windows.Forms.GroupBox fraCom2;
		internal System.Windows.Forms.GroupBox fraCta;
		internal System.Windows.Forms.GroupBox fraCta2;
		internal System.Windows.Forms.GroupBox fraMon;
		internal System.Windows.Forms.ImageList imlToolBar;
		internal System.Windows.Forms.Label lblCveSat;
		internal System.Windows.Forms.Label lblFolio;
		internal System.Windows.Forms.Label lblMayor;
		internal System.Windows.Forms.Label lblMayorx;
		internal System.Windows.Forms.Label lblSub1;
		internal System.Windows.Forms.Label lblSub1x;
		internal System.Windows.Forms.Label lblSub2;
		internal System.Windows.Forms.Label lblSub2x;
		internal System.Windows.Forms.Label lblSub3;
		internal System.Windows.Forms.Label lblSub3x;
		internal System.Windows.Forms.MenuItem mniConCatComp;
		internal System.Windows.Forms.MenuItem mniConCatCta;
		internal System.Windows.Forms.ToolStripMenuItem mnuConBancos;
		/// <summary>
		/// Leer_Banco clamps a stored value into Minimum..Maximum before assigning it, so an
		/// out-of-range value in the table does not throw.
		/// </summary>
		internal System.Windows.Forms.NumericUpDown nudMaxMov;
		internal System.Windows.Forms.RadioButton rad1;
		/// <summary>
		/// When checked, this stores currency "1" and enables fraCom; rad1 clears the complement
		/// segments.
		/// </summary>
		internal System.Windows.Forms.RadioButton rad2;
		/// <summary>
		/// One ButtonClick handler tells the buttons apart by comparing e.Button with these fields.
		/// </summary>
		internal System.Windows.Forms.ToolBar tbaPrincipal;
		internal System.Windows.Forms.ToolBarButton ttbaSep1;
		/// <summary>
		/// The lookup starts once the text reaches MaxLength, and padding fills it to that width:
		/// "7" becomes "07" when MaxLength is 2.
		/// </summary>
		internal System.Windows.Forms.TextBox txtBan;
		/// <summary>
		/// txtCc1 to txtCc4 become txtCta in this order; level n is read from the first n boxes, so
		/// the order matters.
		/// </summary>
		internal System.Windows.Forms.TextBox txtCc1;
		internal System.Windows.Forms.TextBox txtCc1x;
		internal System.Windows.Forms.TextBox txtCc2;
		internal System.Windows.Forms.TextBox txtCc3;
		internal System.Windows.Forms.TextBox txtCc4;
		internal ControlTextBoxString.clase_TextBoxString txtCtaBan;
		/// <summary>
		/// On save, a non-empty code must have exactly 3 digits; Enter pads it to MaxLength.
		/// </summary>
		internal System.Windows.Forms.TextBox txtCveSat;
		/// <summary>
		/// This must be between 1 and 8, and txtFol may not be longer. For folio "45" with 8
		/// digits, lblFolio shows "00000045".
		/// </summary>
		internal ControlTextBoxEntero.clase_TextBoxEntero txtDig;
		internal ControlTextBoxEntero.clase_TextBoxEntero txtFol;
		internal System.Windows.Forms.TextBox txtForChe;
		internal ControlTextBoxString.clase_TextBoxString txtNom;
		internal ControlTextBoxString.clase_TextBoxString txtSuc;
		internal System.Windows.Forms.TextBox txtcc2x;
		internal System.Windows.Forms.TextBox txtcc3x;
		internal System.Windows.Forms.TextBox txtcc4x;

		/// <summary>
		/// InitializeComponent must run first: Conectar_eventos puts these control fields into the
		/// segment arrays and subscribes to their events, and before the designer creates them they
		/// are null.
		/// </summary>
		public frmCxp_ALtaBancos()
		{
			InitializeComponent();
			Conectar_eventos();
		}

		/// <summary>
		/// When disposing is true, this releases the components container, which may be null, and
		/// then hands over to the base Form; when false, only the base call runs.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && components != null)
				components.Dispose();
			base.Dispose(disposing);
		}
	}
}
