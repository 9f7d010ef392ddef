// The code of frmCxp_ALtaBancos (its designer part is ../frmCxp_ALtaBancos.cs, its fields and
// constructor frmCxp_ALtaBancos.Campos.cs): registers the banks of ChpBan (accounting database,
// modstrcnnBDCnt) in the style of frmCxp_AltaDep. The bank is looked up by its two-digit number as
// it is typed; Grabar inserts or updates, Borrar deletes after a confirmation, Cancelar clears.
// frmCxp_Movimientos opens it (New frmCxp_AltaBancos + ShowDialog, its "Alta de bancos" item) and
// reads the row back by ordinal (Leer_Banco): 1 name, 2 branch, 3 bank account, 4 ledger account,
// 6 currency, 9 logo file, 12 SAT bank; the other columns hold this screen's settings.
//
// This project can't reference App (App references it), so the lookups that live in App
// (frmCxp_ConsultarBancos, frmCxp_CatCtaDesMay) are created by type name (Mostrar_dialogo) and
// read back through their globals, as the VB callers do after New + ShowDialog.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace TelveNix
{
	public partial class frmCxp_ALtaBancos
	{
		private readonly claseExhibeLogo claExhibeLogo = new claseExhibeLogo();
		/// <summary>Whether the bank in txtBan is in ChpBan; read again by Grabar before it writes.</summary>
		private bool bolExisteBan;
		/// <summary>True until Load finishes, so the clearing done while the form opens runs no lookup.</summary>
		private bool bLoad = true;
		/// <summary>Folder of the bank logos: strPf + modPathDirZalvirio + modPathDirLog, as frmCxp_Movimientos reads them.</summary>
		private string strPathLogos = "";
		/// <summary>The ledger account and the dollar complement: four 4-character segments each, and the names of their levels.</summary>
		private TextBox[] txtCta, txtCom;
		private Label[] lblCta, lblCom;
		/// <summary>The CntCat key found for the segments typed ("" while incomplete or unknown).</summary>
		private string strCtaCnt = "", strCtaCom = "";

		/// <summary>
		/// SAT bank codes (catálogo c_Banco) for lblCveSat and the "Consultar Bancos SAT" list. A code
		/// missing here is still accepted; only its name is not shown.
		/// </summary>
		private static readonly string[,] BancosSat = {
			{"002", "BANAMEX"}, {"006", "BANCOMEXT"}, {"009", "BANOBRAS"}, {"012", "BBVA BANCOMER"},
			{"014", "SANTANDER"}, {"019", "BANJERCITO"}, {"021", "HSBC"}, {"030", "BAJIO"}, {"032", "IXE"},
			{"036", "INBURSA"}, {"037", "INTERACCIONES"}, {"042", "MIFEL"}, {"044", "SCOTIABANK"},
			{"058", "BANREGIO"}, {"059", "INVEX"}, {"060", "BANSI"}, {"062", "AFIRME"}, {"072", "BANORTE"},
			{"102", "THE ROYAL BANK"}, {"103", "AMERICAN EXPRESS"}, {"106", "BAMSA"}, {"108", "TOKYO"},
			{"110", "JP MORGAN"}, {"112", "BMONEX"}, {"113", "VE POR MAS"}, {"116", "ING"}, {"124", "DEUTSCHE"},
			{"126", "CREDIT SUISSE"}, {"127", "AZTECA"}, {"128", "AUTOFIN"}, {"129", "BARCLAYS"},
			{"130", "COMPARTAMOS"}, {"131", "BANCO FAMSA"}, {"132", "BMULTIVA"}, {"133", "ACTINVER"},
			{"134", "WAL-MART"}, {"135", "NAFIN"}, {"136", "INTERCAM BANCO"}, {"137", "BANCOPPEL"},
			{"138", "ABC CAPITAL"}, {"139", "UBS BANK"}, {"140", "CONSUBANCO"}, {"141", "VOLKSWAGEN"},
			{"143", "CIBANCO"}, {"145", "BBASE"}, {"166", "BANSEFI"}, {"168", "HIPOTECARIA FEDERAL"}
		};

		/// <summary>C# has no Handles clauses: the constructor subscribes every event the controls use.</summary>
		private void Conectar_eventos()
		{
			txtCta = new[] { txtCc1, txtCc2, txtCc3, txtCc4 };
			txtCom = new[] { txtCc1x, txtcc2x, txtcc3x, txtcc4x };
			lblCta = new[] { lblMayor, lblSub1, lblSub2, lblSub3 };
			lblCom = new[] { lblMayorx, lblSub1x, lblSub2x, lblSub3x };
			// cmsConBancos ("Consultar Bancos") is attached to no control in the designer; the name
			// box takes it.
			txtNom.ContextMenuStrip = cmsConBancos;
			// The toolbar images of the resx are blank placeholders, so each button also gets a
			// short caption (its tooltip stays).
			ConsultarCuentas.Text = "Consultar";
			Grabar.Text = "Grabar";
			Cancelar.Text = "Cancelar";
			Borrar.Text = "Borrar";
			BorraCtaContab.Text = "Cuenta";
			BorrarCtaComp.Text = "Compl.";
			BorrarLogo.Text = "Logo";

			Load += frmCxp_ALtaBancos_Load;
			tbaPrincipal.ButtonClick += tbaPrincipal_ButtonClick;
			txtBan.TextChanged += txtBan_TextChanged;
			txtBan.KeyDown += txtBan_KeyDown;
			txtBan.KeyPress += Solo_digitos;
			cmnuConCatCen.Click += (s, e) => Consulta_bancos();
			mnuConBancos.Click += (s, e) => Consulta_bancos();
			txtCveSat.KeyPress += Solo_digitos;
			txtCveSat.KeyDown += txtCveSat_KeyDown;
			txtCveSat.TextChanged += (s, e) => Exhibe_banco_sat();
			cmsBancosSat.Click += (s, e) => Consulta_bancos_sat();
			foreach (TextBox txt in txtCta.Concat(txtCom))
			{
				txt.KeyPress += Solo_digitos;
				txt.KeyDown += Segmento_KeyDown;
				txt.TextChanged += Segmento_TextChanged;
			}
			mniConCatCta.Click += (s, e) => Consulta_cuenta(txtCta);
			mniConCatComp.Click += (s, e) => Consulta_cuenta(txtCom);
			rad1.CheckedChanged += (s, e) => Habilita_complementaria();
			rad2.CheckedChanged += (s, e) => Habilita_complementaria();
			txtFol.TextChanged += (s, e) => Exhibe_folio();
			txtDig.TextChanged += (s, e) => Exhibe_folio();
			txtForChe.KeyPress += Solo_digitos;
			txtForChe.Leave += (s, e) => { if (txtForChe.Text.Trim() != "") txtForChe.Text = Rellena_ceros(txtForChe.Text, 3); };
			cmbBan.SelectedIndexChanged += (s, e) => Exhibe_logo();
		}

		private void frmCxp_ALtaBancos_Load(object sender, EventArgs e)
		{
			claExhibeLogo.clase_ExhibeLogo();
			PicLogo.Image = claExhibeLogo.clase_imgLogo;
			strPathLogos = Carpeta_logos();
			Carga_logos();
			Inicializar_campos();
			bLoad = false;
			new claseResizeForm().ResizeForm(this, Module1.mWidht, Module1.mHeight);
			CenterToScreen();
			var objLogoSierra = new claseLogoSierra();
			objLogoSierra.clase_ExhibeLogo();
			// A missing logo or icon is ignored, so the form still opens.
			try
			{
				if (objLogoSierra.clase_picLogo1c != null) PicLogo.Image = objLogoSierra.clase_picLogo1c;
				if (objLogoSierra.clase_icon != null) Icon = objLogoSierra.clase_icon;
			}
			catch (Exception) { }
			txtBan.Focus();
		}

		private void tbaPrincipal_ButtonClick(object sender, ToolBarButtonClickEventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;
			if (e.Button == ConsultarCuentas) Consulta_bancos();
			else if (e.Button == Grabar) { if (Proceso_grabar()) Inicializar_campos(); }
			else if (e.Button == Cancelar) Inicializar_campos();
			else if (e.Button == Borrar) Proceso_borrar();
			else if (e.Button == BorraCtaContab) Limpia_cuenta(txtCta);
			else if (e.Button == BorrarCtaComp) Limpia_cuenta(txtCom);
			else if (e.Button == BorrarLogo) Limpia_logo();
			Cursor.Current = Cursors.Default;
		}

		/// <summary>
		/// Shows the program's form TelveNix.strForma modally, false when there is none. It lives in
		/// App, which this project can't reference, so the type is found by name among the loaded
		/// assemblies: App is loaded both when the program runs and under the tests.
		/// </summary>
		private static bool Mostrar_dialogo(string strForma)
		{
			Type tipForma = AppDomain.CurrentDomain.GetAssemblies()
				.Select(asm => asm.GetType("TelveNix." + strForma, false))
				.FirstOrDefault(t => t != null && typeof(Form).IsAssignableFrom(t));
			if (tipForma == null) return false;
			using (var frm = (Form)Activator.CreateInstance(tipForma))
				frm.ShowDialog();
			return true;
		}

		// ----------------------------------------------------------------- bank number

		private void txtBan_TextChanged(object sender, EventArgs e)
		{
			if (bLoad) return;
			// The lookup starts by itself at two characters; a single digit waits for Enter or Down.
			if (txtBan.Text.Length != txtBan.MaxLength) return;
			Proceso_clave();
		}

		private void txtBan_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode != Keys.Enter && e.KeyCode != Keys.Down) return;
			if (txtBan.Text.Trim() == "")
			{
				Valida_clave();
				return;
			}
			// Pads "7" to "07"; the new text raises TextChanged, which runs the lookup.
			txtBan.Text = Rellena_ceros(txtBan.Text, txtBan.MaxLength);
		}

		/// <summary>Only digits and control keys such as Backspace reach the box; Enter is swallowed.</summary>
		private void Solo_digitos(object sender, KeyPressEventArgs e)
		{
			if (!(char.IsDigit(e.KeyChar) || char.IsControl(e.KeyChar)) || e.KeyChar == (char)Keys.Enter)
				e.Handled = true;
		}

		/// <summary>Reads the typed bank and opens the fields for editing.</summary>
		private void Proceso_clave()
		{
			if (!Valida_clave()) return;
			Leer_Banco();
			Borrar.Enabled = bolExisteBan;
			// The number stays locked while the other fields are edited, until Cancelar or a save.
			txtBan.Enabled = false;
			ActivarInactivar_campos(true);
			txtNom.Focus();
		}

		/// <summary>An empty or zero number gives the form's message and returns false.</summary>
		private bool Valida_clave()
		{
			if (Conversion.Val(txtBan.Text) == 0)
			{
				Interaction.Beep();
				MessageBox.Show("El número de banco debe ser > 0", "No autorizado..", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
				txtBan.Focus();
				return false;
			}
			return true;
		}

		/// <summary>
		/// SELECT * of the bank in txtBan into the fields, by the ordinals of ChpBan: 1 name, 2 branch,
		/// 3 bank account, 4 ledger account, 5 dollar complement, 6 currency ("1" dollars), 7 next
		/// cheque, 8 digits, 9 logo file, 10 cheque format, 11 maximum entries, 12 SAT bank.
		/// </summary>
		private void Leer_Banco()
		{
			bolExisteBan = false;
			Limpia_campos();
			try
			{
				using (var cnn = new SqlConnection(Module1.modstrcnnBDCnt))
				using (var cmd = new SqlCommand("SELECT * FROM ChpBan WHERE ChpBan_Num = @Num", cnn))
				{
					cmd.Parameters.AddWithValue("@Num", txtBan.Text.Trim());
					cnn.Open();
					using (SqlDataReader dr = cmd.ExecuteReader())
					{
						if (!dr.Read()) return;
						txtNom.Text = Campo(dr, 1);
						txtSuc.Text = Campo(dr, 2);
						txtCtaBan.Text = Campo(dr, 3);
						Reparte_cuenta(Campo(dr, 4), txtCta);
						if (Campo(dr, 6) == "1") rad2.Checked = true; else rad1.Checked = true;
						Reparte_cuenta(Campo(dr, 5), txtCom);
						txtFol.Text = Campo(dr, 7);
						txtDig.Text = Campo(dr, 8);
						Selecciona_logo(Campo(dr, 9));
						txtForChe.Text = Campo(dr, 10);
						decimal decMax;
						if (decimal.TryParse(Campo(dr, 11), out decMax))
							nudMaxMov.Value = Math.Max(nudMaxMov.Minimum, Math.Min(nudMaxMov.Maximum, decMax));
						txtCveSat.Text = Campo(dr, 12);
						bolExisteBan = true;
					}
				}
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		private static string Campo(SqlDataReader dr, int intOrd)
		{
			return dr.IsDBNull(intOrd) ? "" : Convert.ToString(dr.GetValue(intOrd)).Trim();
		}

		/// <summary>The bank lookup frmCxp_ConsultarBancos (App) → modClaveBan → txtBan, which runs the lookup.</summary>
		private void Consulta_bancos()
		{
			Module1.modClaveBan = "";
			if (!Mostrar_dialogo("frmCxp_ConsultarBancos"))
			{
				MessageBox.Show("La consulta de bancos no está disponible.", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Information);
				return;
			}
			if (string.IsNullOrEmpty(Module1.modClaveBan))
			{
				if (txtBan.Enabled) txtBan.Focus();
				return;
			}
			Inicializar_campos();
			txtBan.Text = Rellena_ceros(Module1.modClaveBan, txtBan.MaxLength);
		}

		// ----------------------------------------------------------------- SAT bank

		private void txtCveSat_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode == Keys.Enter && txtCveSat.Text.Trim() != "")
				txtCveSat.Text = Rellena_ceros(txtCveSat.Text, txtCveSat.MaxLength);
		}

		private void Exhibe_banco_sat()
		{
			lblCveSat.Text = Nombre_banco_sat(txtCveSat.Text.Trim());
		}

		private static string Nombre_banco_sat(string strClave)
		{
			for (int i = 0; i < BancosSat.GetLength(0); i++)
				if (BancosSat[i, 0] == strClave) return BancosSat[i, 1];
			return "";
		}

		/// <summary>"Consultar Bancos SAT": a list of BancosSat; a double-click or Enter copies the code.</summary>
		private void Consulta_bancos_sat()
		{
			using (var frm = new Form())
			using (var lst = new ListBox())
			{
				frm.Text = "Bancos SAT";
				frm.FormBorderStyle = FormBorderStyle.FixedDialog;
				frm.StartPosition = FormStartPosition.CenterParent;
				frm.MinimizeBox = false;
				frm.MaximizeBox = false;
				frm.ClientSize = new Size(260, 300);
				lst.Dock = DockStyle.Fill;
				for (int i = 0; i < BancosSat.GetLength(0); i++)
					lst.Items.Add(BancosSat[i, 0] + "  " + BancosSat[i, 1]);
				EventHandler elegir = (s, e) =>
				{
					if (lst.SelectedIndex < 0) return;
					txtCveSat.Text = BancosSat[lst.SelectedIndex, 0];
					frm.Close();
				};
				lst.DoubleClick += elegir;
				lst.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) elegir(s, e); };
				frm.Controls.Add(lst);
				frm.ShowDialog(this);
			}
			txtCveSat.Focus();
		}

		// ----------------------------------------------------------------- ledger accounts

		private TextBox[] Grupo_de(TextBox txt)
		{
			return txtCta.Contains(txt) ? txtCta : txtCom;
		}

		private void Segmento_KeyDown(object sender, KeyEventArgs e)
		{
			if (e.KeyCode != Keys.Enter) return;
			var txt = (TextBox)sender;
			// Pads "1" to "0001"; the new text raises TextChanged, which shows the level's name.
			if (txt.Text.Trim() != "") txt.Text = Rellena_ceros(txt.Text, 4);
		}

		private void Segmento_TextChanged(object sender, EventArgs e)
		{
			if (bLoad) return;
			var txt = (TextBox)sender;
			TextBox[] txtSeg = Grupo_de(txt);
			Exhibe_niveles(txtSeg);
			// A full segment moves on to the next one.
			int intSeg = Array.IndexOf(txtSeg, txt);
			if (txt.Focused && txt.Text.Length == 4 && intSeg < 3) txtSeg[intSeg + 1].Focus();
		}

		/// <summary>
		/// Shows the CntCat name of each level the segments reach (prefixes of length 4/9/14/19) and
		/// keeps the key of the deepest one in strCtaCnt or strCtaCom. The levels are found by their
		/// segments, whatever character separates them in the chart.
		/// </summary>
		private void Exhibe_niveles(TextBox[] txtSeg)
		{
			Label[] lblNiv = txtSeg == txtCta ? lblCta : lblCom;
			string strClave = "";
			ErrorProv.SetError(txtSeg[0], "");
			try
			{
				using (var cnn = new SqlConnection(Module1.modstrcnnBDCnt))
				{
					bool bolSigue = true;
					for (int n = 0; n < 4; n++)
					{
						lblNiv[n].Text = "";
						if (!bolSigue || txtSeg[n].Text.Trim().Length != 4) { bolSigue = false; continue; }
						if (cnn.State != ConnectionState.Open) cnn.Open();
						string strNombre;
						string strNivel = Leer_nivel(cnn, txtSeg, n + 1, out strNombre);
						if (strNivel == "") { bolSigue = false; continue; }
						lblNiv[n].Text = strNombre;
						strClave = strNivel;
					}
				}
			}
			catch (Exception ex)
			{
				ErrorProv.SetError(txtSeg[0], ex.Message);
			}
			// Only a key that covers every segment typed is the account; a partial one is not.
			if (strClave != "" && Segmentos_escritos(txtSeg) != Nivel_de(strClave)) strClave = "";
			if (txtSeg == txtCta) strCtaCnt = strClave; else strCtaCom = strClave;
		}

		/// <summary>The CntCat key (and name) of level intNivel made of the first intNivel segments; "" if none.</summary>
		private static string Leer_nivel(SqlConnection cnn, TextBox[] txtSeg, int intNivel, out string strNombre)
		{
			strNombre = "";
			string strSql = "SELECT CntCat_Clave, CntCat_Nombre FROM CntCat WHERE LEN(CntCat_Clave) = @Len AND LEFT(CntCat_Clave, 4) = @S1";
			for (int n = 2; n <= intNivel; n++)
				strSql += " AND SUBSTRING(CntCat_Clave, " + (5 * n - 4) + ", 4) = @S" + n;
			using (var cmd = new SqlCommand(strSql, cnn))
			{
				cmd.Parameters.AddWithValue("@Len", 5 * intNivel - 1);
				for (int n = 1; n <= intNivel; n++)
					cmd.Parameters.AddWithValue("@S" + n, txtSeg[n - 1].Text.Trim());
				using (SqlDataReader dr = cmd.ExecuteReader())
				{
					if (!dr.Read()) return "";
					strNombre = dr.IsDBNull(1) ? "" : dr.GetString(1).Trim();
					return dr.GetString(0).Trim();
				}
			}
		}

		/// <summary>How many segments are typed one after another from the first (4 characters each).</summary>
		private static int Segmentos_escritos(TextBox[] txtSeg)
		{
			int n = 0;
			while (n < 4 && txtSeg[n].Text.Trim() != "") n++;
			return n;
		}

		/// <summary>The level of a key of length 4/9/14/19.</summary>
		private static int Nivel_de(string strClave)
		{
			return (strClave.Length + 1) / 5;
		}

		/// <summary>
		/// Puts an account key into the four boxes: split at its separators, or every four
		/// characters when it has none ("1102-0001-0001" → 1102, 0001, 0001).
		/// </summary>
		private void Reparte_cuenta(string strClave, TextBox[] txtSeg)
		{
			strClave = strClave.Trim();
			string[] strPartes;
			if (strClave.Any(c => !char.IsLetterOrDigit(c)))
				strPartes = strClave.Split(strClave.Where(c => !char.IsLetterOrDigit(c)).Distinct().ToArray(), StringSplitOptions.RemoveEmptyEntries);
			else
				strPartes = Enumerable.Range(0, (strClave.Length + 3) / 4).Select(i => strClave.Substring(4 * i, Math.Min(4, strClave.Length - 4 * i))).ToArray();
			bool bLoadAnt = bLoad;
			bLoad = true;
			for (int n = 0; n < 4; n++)
				txtSeg[n].Text = n < strPartes.Length ? strPartes[n] : "";
			bLoad = bLoadAnt;
			Exhibe_niveles(txtSeg);
		}

		/// <summary>The account picker frmCxp_CatCtaDesMay (App; every account with mGto 0) → modClaveCnt.</summary>
		private void Consulta_cuenta(TextBox[] txtSeg)
		{
			Module1.mGto = 0;
			Module1.modClaveCnt = "";
			if (!Mostrar_dialogo("frmCxp_CatCtaDesMay"))
			{
				MessageBox.Show("El catálogo de cuentas no está disponible. Escriba la cuenta.", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Information);
			}
			else if (!string.IsNullOrEmpty(Module1.modClaveCnt))
			{
				Reparte_cuenta(Module1.modClaveCnt, txtSeg);
			}
			txtSeg[0].Focus();
		}

		/// <summary>
		/// The account of the segments, as it will be stored ("" when none is typed), or null after
		/// marking txtSeg[0] with the reason it can't be used: incomplete, unknown, or not last level.
		/// </summary>
		private string Valida_cuenta(TextBox[] txtSeg)
		{
			ErrorProv.SetError(txtSeg[0], "");
			int intEscritos = Segmentos_escritos(txtSeg);
			if (intEscritos == 0 && txtSeg.All(t => t.Text.Trim() == "")) return "";
			if (txtSeg.Skip(intEscritos).Any(t => t.Text.Trim() != "") || txtSeg.Take(intEscritos).Any(t => t.Text.Trim().Length != 4))
			{
				ErrorProv.SetError(txtSeg[0], "La cuenta contable está incompleta: cada segmento lleva 4 dígitos");
				return null;
			}
			Exhibe_niveles(txtSeg);
			string strClave = txtSeg == txtCta ? strCtaCnt : strCtaCom;
			string strTexto = string.Join("-", txtSeg.Take(intEscritos).Select(t => t.Text.Trim()));
			if (strClave == "")
			{
				ErrorProv.SetError(txtSeg[0], "No existe la cuenta contable " + strTexto);
				return null;
			}
			var claCta = new claseCuentaContable();
			try
			{
				claCta.Leer(strClave);
			}
			catch (Exception ex)
			{
				ErrorProv.SetError(txtSeg[0], ex.Message);
				return null;
			}
			if (claCta.Mensaje(strClave) != "")
			{
				ErrorProv.SetError(txtSeg[0], claCta.Mensaje(strClave));
				return null;
			}
			return strClave;
		}

		private void Limpia_cuenta(TextBox[] txtSeg)
		{
			bool bLoadAnt = bLoad;
			bLoad = true;
			foreach (TextBox txt in txtSeg) txt.Text = "";
			bLoad = bLoadAnt;
			foreach (Label lbl in txtSeg == txtCta ? lblCta : lblCom) lbl.Text = "";
			ErrorProv.SetError(txtSeg[0], "");
			if (txtSeg == txtCta) strCtaCnt = ""; else strCtaCom = "";
		}

		/// <summary>The dollar complement applies only to a dollar account (rad2).</summary>
		private void Habilita_complementaria()
		{
			fraCom.Enabled = rad2.Checked && txtNom.Enabled;
			if (!rad2.Checked) Limpia_cuenta(txtCom);
		}

		// ----------------------------------------------------------------- cheques and logo

		/// <summary>The next cheque as the voucher reference shows it: txtFol padded with zeros to txtDig digits.</summary>
		private void Exhibe_folio()
		{
			string strFol = txtFol.Text.Trim();
			int intDig = (int)Conversion.Val(txtDig.Text);
			lblFolio.Text = strFol == "" ? "" : Rellena_ceros(strFol, intDig);
		}

		/// <summary>strPf + modPathDirZalvirio + modPathDirLog, the folder frmCxp_Movimientos loads the logos from.</summary>
		private static string Carpeta_logos()
		{
			string strPf = Environment.GetEnvironmentVariable("processor_architecture") == "AMD64"
				? Environment.GetEnvironmentVariable("programfiles(x86)")
				: Environment.GetEnvironmentVariable("programfiles");
			string strPath = (strPf ?? "") + Module1.modPathDirZalvirio + Module1.modPathDirLog;
			if (Path.DirectorySeparatorChar != '\\') strPath = strPath.Replace('\\', Path.DirectorySeparatorChar);
			return strPath;
		}

		/// <summary>Fills cmbBan with the image files of the logo folder.</summary>
		private void Carga_logos()
		{
			cmbBan.Items.Clear();
			try
			{
				if (strPathLogos == "" || !Directory.Exists(strPathLogos)) return;
				string[] strTipos = { ".jpg", ".jpeg", ".png", ".gif", ".bmp" };
				foreach (string strArchivo in Directory.GetFiles(strPathLogos).Select(Path.GetFileName).OrderBy(f => f, StringComparer.OrdinalIgnoreCase))
					if (strTipos.Contains(Path.GetExtension(strArchivo).ToLowerInvariant())) cmbBan.Items.Add(strArchivo);
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}

		/// <summary>Selects the stored logo; a file no longer in the folder is still listed, so it is kept on save.</summary>
		private void Selecciona_logo(string strArchivo)
		{
			if (strArchivo == "") { Limpia_logo(); return; }
			int intI = cmbBan.Items.IndexOf(strArchivo);
			if (intI < 0) intI = cmbBan.Items.Add(strArchivo);
			cmbBan.SelectedIndex = intI;
		}

		private void Exhibe_logo()
		{
			Image imgAnt = PicLogoBanco.Image;
			PicLogoBanco.Image = null;
			if (imgAnt != null) imgAnt.Dispose();
			if (cmbBan.SelectedIndex < 0) return;
			try
			{
				// A copy, so the file is not kept open.
				using (Image img = Image.FromFile(Path.Combine(strPathLogos, cmbBan.Text)))
					PicLogoBanco.Image = new Bitmap(img);
			}
			catch (Exception)
			{
				// A missing or unreadable file only leaves the preview empty.
			}
		}

		private void Limpia_logo()
		{
			cmbBan.SelectedIndex = -1;
			Exhibe_logo();
		}

		// ----------------------------------------------------------------- save and delete

		private bool ValidaCampos(out string strCuenta, out string strComplementaria)
		{
			bool bolValido = true;
			foreach (Control ctl in new Control[] { txtNom, txtCveSat, txtFol, txtDig, txtForChe })
				ErrorProv.SetError(ctl, "");
			if (txtNom.Text.Trim() == "")
			{
				ErrorProv.SetError(txtNom, "Este campo requiere información");
				bolValido = false;
			}
			if (txtCveSat.Text.Trim() != "" && txtCveSat.Text.Trim().Length != 3)
			{
				ErrorProv.SetError(txtCveSat, "La clave SAT del banco debe tener 3 dígitos");
				bolValido = false;
			}
			int intDig = (int)Conversion.Val(txtDig.Text);
			if (intDig < 1 || intDig > 8)
			{
				ErrorProv.SetError(txtDig, "El número de dígitos debe estar entre 1 y 8");
				bolValido = false;
			}
			else if (txtFol.Text.Trim().Length > intDig)
			{
				ErrorProv.SetError(txtFol, "El folio excede el número de dígitos");
				bolValido = false;
			}
			if (txtForChe.Text.Trim() != "" && txtForChe.Text.Trim().Length != 3)
			{
				ErrorProv.SetError(txtForChe, "El formato de cheque debe tener 3 dígitos");
				bolValido = false;
			}
			strCuenta = Valida_cuenta(txtCta);
			if (strCuenta == null) bolValido = false;
			strComplementaria = rad2.Checked ? Valida_cuenta(txtCom) : "";
			if (strComplementaria == null) bolValido = false;
			if (!bolValido) Interaction.Beep();
			return bolValido;
		}

		/// <summary>
		/// Inserts or updates the bank in txtBan, every column of ChpBan in its order; existence is
		/// read again here, so a number typed without Enter is saved correctly too. Audit A/M.
		/// Returns true when the row was written.
		/// </summary>
		private bool Proceso_grabar()
		{
			txtBan.Text = Rellena_ceros(txtBan.Text, txtBan.MaxLength);
			if (!Valida_clave()) return false;
			string strCuenta, strComplementaria;
			if (!ValidaCampos(out strCuenta, out strComplementaria)) return false;
			string strNum = txtBan.Text.Trim();
			string strSql;
			try
			{
				bolExisteBan = Cuenta_registros(Module1.modstrcnnBDCnt, "SELECT COUNT(*) FROM ChpBan WHERE ChpBan_Num = @Num", strNum) > 0;
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
				return false;
			}
			if (bolExisteBan)
			{
				strSql = "UPDATE ChpBan SET ChpBan_Nom = @Nom, ChpBan_Suc = @Suc, ChpBan_Cta = @Cta, ChpBan_CtaCnt = @CtaCnt, " +
					"ChpBan_CtaCom = @CtaCom, ChpBan_Mon = @Mon, ChpBan_Fol = @Fol, ChpBan_Dig = @Dig, ChpBan_Logo = @Logo, " +
					"ChpBan_ForChe = @ForChe, ChpBan_MaxMov = @MaxMov, ChpBan_BanSat = @BanSat WHERE ChpBan_Num = @Num";
				Module1.strTipo = "M";
				Module1.strActividad = "Modificación banco: " + strNum + " " + txtNom.Text.Trim() + " " + txtCtaBan.Text.Trim();
			}
			else
			{
				strSql = "INSERT INTO ChpBan (ChpBan_Num, ChpBan_Nom, ChpBan_Suc, ChpBan_Cta, ChpBan_CtaCnt, ChpBan_CtaCom, ChpBan_Mon, " +
					"ChpBan_Fol, ChpBan_Dig, ChpBan_Logo, ChpBan_ForChe, ChpBan_MaxMov, ChpBan_BanSat) " +
					"VALUES (@Num, @Nom, @Suc, @Cta, @CtaCnt, @CtaCom, @Mon, @Fol, @Dig, @Logo, @ForChe, @MaxMov, @BanSat)";
				Module1.strTipo = "A";
				Module1.strActividad = "Alta banco: " + strNum + " " + txtNom.Text.Trim() + " " + txtCtaBan.Text.Trim();
			}
			var prm = new List<SqlParameter>
			{
				new SqlParameter("@Num", strNum),
				new SqlParameter("@Nom", PreparaParam(txtNom.Text)),
				new SqlParameter("@Suc", PreparaParam(txtSuc.Text)),
				new SqlParameter("@Cta", PreparaParam(txtCtaBan.Text)),
				new SqlParameter("@CtaCnt", PreparaParam(strCuenta)),
				new SqlParameter("@CtaCom", PreparaParam(strComplementaria)),
				new SqlParameter("@Mon", rad2.Checked ? "1" : "0"),
				new SqlParameter("@Fol", SqlDbType.Int) { Value = (int)Conversion.Val(txtFol.Text) },
				new SqlParameter("@Dig", SqlDbType.Int) { Value = (int)Conversion.Val(txtDig.Text) },
				new SqlParameter("@Logo", PreparaParam(cmbBan.SelectedIndex < 0 ? "" : cmbBan.Text)),
				new SqlParameter("@ForChe", PreparaParam(txtForChe.Text)),
				new SqlParameter("@MaxMov", SqlDbType.Int) { Value = (int)nudMaxMov.Value },
				new SqlParameter("@BanSat", PreparaParam(txtCveSat.Text))
			};
			if (!Actualiza_datos(strSql, prm.ToArray())) return false;
			Module1.Registra_seguridad();
			Interaction.Beep();
			return true;
		}

		/// <summary>
		/// Deletes the bank after a confirmation (default No). Audit B.
		/// </summary>
		private void Proceso_borrar()
		{
			txtBan.Text = Rellena_ceros(txtBan.Text, txtBan.MaxLength);
			if (!Valida_clave()) return;
			string strNum = txtBan.Text.Trim();
			try
			{
				if (Cuenta_registros(Module1.modstrcnnBDCnt, "SELECT COUNT(*) FROM ChpBan WHERE ChpBan_Num = @Num", strNum) == 0)
				{
					MessageBox.Show("No existe el banco", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
					return;
				}
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
				return;
			}
			Interaction.Beep();
			DialogResult Respuesta = MessageBox.Show("¿ Desea borrar el banco " + strNum + " " + txtNom.Text.Trim() + " ?\r\rConfirmar...",
				"Borrar banco...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2);
			if (Respuesta != DialogResult.Yes) return;
			if (!Actualiza_datos("DELETE FROM ChpBan WHERE ChpBan_Num = @Num", new SqlParameter("@Num", strNum))) return;
			Module1.strTipo = "B";
			Module1.strActividad = "Baja banco: " + strNum + " " + txtNom.Text.Trim();
			Module1.Registra_seguridad();
			Interaction.Beep();
			Inicializar_campos();
		}

		private static int Cuenta_registros(string strCnn, string strSql, string strNum)
		{
			using (var cnn = new SqlConnection(strCnn))
			using (var cmd = new SqlCommand(strSql, cnn))
			{
				cmd.Parameters.AddWithValue("@Num", strNum);
				cnn.Open();
				return Convert.ToInt32(cmd.ExecuteScalar());
			}
		}

		/// <summary>Runs a statement on the accounting database; an error is shown and gives false.</summary>
		private static bool Actualiza_datos(string strSql, params SqlParameter[] parametros)
		{
			try
			{
				using (var cnn = new SqlConnection(Module1.modstrcnnBDCnt))
				using (var cmd = new SqlCommand(strSql, cnn))
				{
					cmd.Parameters.AddRange(parametros);
					cnn.Open();
					cmd.ExecuteNonQuery();
				}
				return true;
			}
			catch (Exception ex)
			{
				MessageBox.Show("Error al actualizar datos: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
				return false;
			}
		}

		/// <summary>Blank text becomes DBNull (a NULL column); any other text goes trimmed.</summary>
		private static object PreparaParam(string strValor)
		{
			if (strValor == null || strValor.Trim() == "") return DBNull.Value;
			return strValor.Trim();
		}

		/// <summary>Left-pads with zeros: ("7", 2) gives "07"; an empty text stays empty.</summary>
		private static string Rellena_ceros(string strValor, int intDig)
		{
			strValor = (strValor ?? "").Trim();
			if (strValor == "" || strValor.Length >= intDig) return strValor;
			return new string('0', intDig - strValor.Length) + strValor;
		}

		// ----------------------------------------------------------------- clearing

		private void ActivarInactivar_campos(bool bolValor)
		{
			foreach (Control ctl in new Control[] { txtCveSat, txtNom, txtSuc, txtCtaBan, txtFol, txtDig, txtForChe, fraMon, nudMaxMov, cmbBan, fraCta })
				ctl.Enabled = bolValor;
			Grabar.Enabled = true;
			BorraCtaContab.Enabled = bolValor;
			BorrarLogo.Enabled = bolValor;
			BorrarCtaComp.Enabled = bolValor;
			Habilita_complementaria();
		}

		/// <summary>Empties every field but the number: pesos, folio 1 with 8 digits, no logo.</summary>
		private void Limpia_campos()
		{
			foreach (Control ctl in new Control[] { txtNom, txtSuc, txtCtaBan, txtFol, txtDig, txtCveSat, txtForChe })
			{
				ctl.Text = "";
				ErrorProv.SetError(ctl, "");
			}
			lblCveSat.Text = "";
			rad1.Checked = true;
			Limpia_cuenta(txtCta);
			Limpia_cuenta(txtCom);
			txtFol.Text = "1";
			txtDig.Text = "8";
			nudMaxMov.Value = nudMaxMov.Minimum;
			Limpia_logo();
		}

		/// <summary>Back to number entry: the form cleared and locked, Borrar disabled.</summary>
		private void Inicializar_campos()
		{
			bool bLoadAnt = bLoad;
			bLoad = true;
			txtBan.Text = "";
			bLoad = bLoadAnt;
			Limpia_campos();
			bolExisteBan = false;
			txtBan.Enabled = true;
			ActivarInactivar_campos(false);
			Borrar.Enabled = false;
			txtBan.Focus();
		}
	}
}
