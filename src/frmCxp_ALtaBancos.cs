using System;
using Microsoft.VisualBasic;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Data.Odbc;

namespace TelveNix
{
	public partial class frmCxp_ALtaBancos : System.Windows.Forms.Form
	{

		#region Código generado por el Diseñador de Windows Forms 

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmCxp_ALtaBancos));
            this.Borrar = new System.Windows.Forms.ToolBarButton();
            this.ErrorProv = new System.Windows.Forms.ErrorProvider(this.components);
            this.ToolBarButton13 = new System.Windows.Forms.ToolBarButton();
            this.Cancelar = new System.Windows.Forms.ToolBarButton();
            this.cmnCatCen = new System.Windows.Forms.ContextMenu();
            this.cmnuConCatCen = new System.Windows.Forms.MenuItem();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.lblCveSat = new System.Windows.Forms.Label();
            this.txtCveSat = new System.Windows.Forms.TextBox();
            this.cmsConBanSat = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.cmsBancosSat = new System.Windows.Forms.ToolStripMenuItem();
            this.Label10 = new System.Windows.Forms.Label();
            this.txtForChe = new System.Windows.Forms.TextBox();
            this.cmbBan = new System.Windows.Forms.ComboBox();
            this.PicLogoBanco = new System.Windows.Forms.PictureBox();
            this.lblFolio = new System.Windows.Forms.Label();
            this.txtDig = new ControlTextBoxEntero.clase_TextBoxEntero();
            this.txtFol = new ControlTextBoxEntero.clase_TextBoxEntero();
            this.txtCtaBan = new ControlTextBoxString.clase_TextBoxString();
            this.txtSuc = new ControlTextBoxString.clase_TextBoxString();
            this.txtNom = new ControlTextBoxString.clase_TextBoxString();
            this.fraCom2 = new System.Windows.Forms.GroupBox();
            this.lblSub3x = new System.Windows.Forms.Label();
            this.lblSub2x = new System.Windows.Forms.Label();
            this.lblSub1x = new System.Windows.Forms.Label();
            this.lblMayorx = new System.Windows.Forms.Label();
            this.Label13 = new System.Windows.Forms.Label();
            this.fraCom = new System.Windows.Forms.GroupBox();
            this.Label14 = new System.Windows.Forms.Label();
            this.GroupBox9 = new System.Windows.Forms.GroupBox();
            this.txtCc1x = new System.Windows.Forms.TextBox();
            this.cmnuCtaComp = new System.Windows.Forms.ContextMenu();
            this.mniConCatComp = new System.Windows.Forms.MenuItem();
            this.txtcc4x = new System.Windows.Forms.TextBox();
            this.txtcc3x = new System.Windows.Forms.TextBox();
            this.txtcc2x = new System.Windows.Forms.TextBox();
            this.GroupBox6 = new System.Windows.Forms.GroupBox();
            this.fraCta2 = new System.Windows.Forms.GroupBox();
            this.lblSub3 = new System.Windows.Forms.Label();
            this.lblSub2 = new System.Windows.Forms.Label();
            this.lblSub1 = new System.Windows.Forms.Label();
            this.lblMayor = new System.Windows.Forms.Label();
            this.Label9 = new System.Windows.Forms.Label();
            this.fraCta = new System.Windows.Forms.GroupBox();
            this.Label8 = new System.Windows.Forms.Label();
            this.GroupBox4 = new System.Windows.Forms.GroupBox();
            this.txtCc1 = new System.Windows.Forms.TextBox();
            this.cmnCtaContab = new System.Windows.Forms.ContextMenu();
            this.mniConCatCta = new System.Windows.Forms.MenuItem();
            this.txtCc4 = new System.Windows.Forms.TextBox();
            this.txtCc3 = new System.Windows.Forms.TextBox();
            this.txtCc2 = new System.Windows.Forms.TextBox();
            this.fraMon = new System.Windows.Forms.GroupBox();
            this.rad2 = new System.Windows.Forms.RadioButton();
            this.rad1 = new System.Windows.Forms.RadioButton();
            this.Label6 = new System.Windows.Forms.Label();
            this.Label4 = new System.Windows.Forms.Label();
            this.Label3 = new System.Windows.Forms.Label();
            this.Label1 = new System.Windows.Forms.Label();
            this.Label5 = new System.Windows.Forms.Label();
            this.Label2 = new System.Windows.Forms.Label();
            this.txtBan = new System.Windows.Forms.TextBox();
            this.nudMaxMov = new System.Windows.Forms.NumericUpDown();
            this.ttbaSep1 = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton10 = new System.Windows.Forms.ToolBarButton();
            this.ConsultarCuentas = new System.Windows.Forms.ToolBarButton();
            this.imlToolBar = new System.Windows.Forms.ImageList(this.components);
            this.ToolBarButton1 = new System.Windows.Forms.ToolBarButton();
            this.Grabar = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton11 = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton9 = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton6 = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton7 = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton8 = new System.Windows.Forms.ToolBarButton();
            this.ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.tbaPrincipal = new System.Windows.Forms.ToolBar();
            this.ToolBarButton2 = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton3 = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton4 = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton5 = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton14 = new System.Windows.Forms.ToolBarButton();
            this.BorraCtaContab = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton12 = new System.Windows.Forms.ToolBarButton();
            this.BorrarCtaComp = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton15 = new System.Windows.Forms.ToolBarButton();
            this.BorrarLogo = new System.Windows.Forms.ToolBarButton();
            this.PicLogo = new System.Windows.Forms.PictureBox();
            this.cmsConBancos = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuConBancos = new System.Windows.Forms.ToolStripMenuItem();
            ((System.ComponentModel.ISupportInitialize)(this.ErrorProv)).BeginInit();
            this.GroupBox1.SuspendLayout();
            this.cmsConBanSat.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PicLogoBanco)).BeginInit();
            this.fraCom2.SuspendLayout();
            this.fraCom.SuspendLayout();
            this.GroupBox9.SuspendLayout();
            this.fraCta2.SuspendLayout();
            this.fraCta.SuspendLayout();
            this.GroupBox4.SuspendLayout();
            this.fraMon.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.nudMaxMov)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.PicLogo)).BeginInit();
            this.cmsConBancos.SuspendLayout();
            this.SuspendLayout();
            // 
            // Borrar
            // 
            this.Borrar.ImageIndex = 7;
            this.Borrar.Name = "Borrar";
            this.Borrar.ToolTipText = "Borrar";
            // 
            // ErrorProv
            // 
            this.ErrorProv.ContainerControl = this;
            // 
            // ToolBarButton13
            // 
            this.ToolBarButton13.Name = "ToolBarButton13";
            this.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // Cancelar
            // 
            this.Cancelar.ImageIndex = 6;
            this.Cancelar.Name = "Cancelar";
            this.Cancelar.ToolTipText = "Cancelar";
            // 
            // cmnCatCen
            // 
            this.cmnCatCen.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.cmnuConCatCen});
            // 
            // cmnuConCatCen
            // 
            this.cmnuConCatCen.Index = 0;
            this.cmnuConCatCen.Text = "&Consultar bancos";
            // 
            // GroupBox1
            // 
            this.GroupBox1.Controls.Add(this.lblCveSat);
            this.GroupBox1.Controls.Add(this.txtCveSat);
            this.GroupBox1.Controls.Add(this.Label10);
            this.GroupBox1.Controls.Add(this.txtForChe);
            this.GroupBox1.Controls.Add(this.cmbBan);
            this.GroupBox1.Controls.Add(this.PicLogoBanco);
            this.GroupBox1.Controls.Add(this.lblFolio);
            this.GroupBox1.Controls.Add(this.txtDig);
            this.GroupBox1.Controls.Add(this.txtFol);
            this.GroupBox1.Controls.Add(this.txtCtaBan);
            this.GroupBox1.Controls.Add(this.txtSuc);
            this.GroupBox1.Controls.Add(this.txtNom);
            this.GroupBox1.Controls.Add(this.fraCom2);
            this.GroupBox1.Controls.Add(this.fraCom);
            this.GroupBox1.Controls.Add(this.GroupBox6);
            this.GroupBox1.Controls.Add(this.fraCta2);
            this.GroupBox1.Controls.Add(this.fraCta);
            this.GroupBox1.Controls.Add(this.fraMon);
            this.GroupBox1.Controls.Add(this.Label6);
            this.GroupBox1.Controls.Add(this.Label4);
            this.GroupBox1.Controls.Add(this.Label3);
            this.GroupBox1.Controls.Add(this.Label1);
            this.GroupBox1.Controls.Add(this.Label5);
            this.GroupBox1.Controls.Add(this.Label2);
            this.GroupBox1.Controls.Add(this.txtBan);
            this.GroupBox1.Controls.Add(this.nudMaxMov);
            this.GroupBox1.Location = new System.Drawing.Point(8, 32);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Size = new System.Drawing.Size(488, 352);
            this.GroupBox1.TabIndex = 0;
            this.GroupBox1.TabStop = false;
            // 
            // lblCveSat
            // 
            this.lblCveSat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblCveSat.Location = new System.Drawing.Point(337, 24);
            this.lblCveSat.Name = "lblCveSat";
            this.lblCveSat.Size = new System.Drawing.Size(134, 20);
            this.lblCveSat.TabIndex = 81;
            this.lblCveSat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ToolTip1.SetToolTip(this.lblCveSat, "Nombre del banco SAT");
            // 
            // txtCveSat
            // 
            this.txtCveSat.ContextMenuStrip = this.cmsConBanSat;
            this.txtCveSat.Location = new System.Drawing.Point(311, 24);
            this.txtCveSat.MaxLength = 3;
            this.txtCveSat.Name = "txtCveSat";
            this.txtCveSat.Size = new System.Drawing.Size(26, 20);
            this.txtCveSat.TabIndex = 1;
            this.ToolTip1.SetToolTip(this.txtCveSat, "Clic derecho para consultar catálogo de bancos SAT");
            // 
            // cmsConBanSat
            // 
            this.cmsConBanSat.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.cmsBancosSat});
            this.cmsConBanSat.Name = "cmsConBanSat";
            this.cmsConBanSat.Size = new System.Drawing.Size(191, 26);
            // 
            // cmsBancosSat
            // 
            this.cmsBancosSat.Name = "cmsBancosSat";
            this.cmsBancosSat.Size = new System.Drawing.Size(190, 22);
            this.cmsBancosSat.Text = "&Consultar Bancos SAT";
            // 
            // Label10
            // 
            this.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label10.Location = new System.Drawing.Point(247, 24);
            this.Label10.Name = "Label10";
            this.Label10.Size = new System.Drawing.Size(64, 20);
            this.Label10.TabIndex = 79;
            this.Label10.Text = "Clave Sat";
            this.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ToolTip1.SetToolTip(this.Label10, "Clave de banco Sat");
            // 
            // txtForChe
            // 
            this.txtForChe.Location = new System.Drawing.Point(248, 120);
            this.txtForChe.MaxLength = 3;
            this.txtForChe.Name = "txtForChe";
            this.txtForChe.Size = new System.Drawing.Size(24, 20);
            this.txtForChe.TabIndex = 7;
            this.ToolTip1.SetToolTip(this.txtForChe, "Formato de cheque");
            // 
            // cmbBan
            // 
            this.cmbBan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbBan.Location = new System.Drawing.Point(320, 144);
            this.cmbBan.Name = "cmbBan";
            this.cmbBan.Size = new System.Drawing.Size(152, 21);
            this.cmbBan.TabIndex = 8;
            this.ToolTip1.SetToolTip(this.cmbBan, "Logo del banco");
            // 
            // PicLogoBanco
            // 
            this.PicLogoBanco.Image = ((System.Drawing.Image)(resources.GetObject("PicLogoBanco.Image")));
            this.PicLogoBanco.Location = new System.Drawing.Point(320, 112);
            this.PicLogoBanco.Name = "PicLogoBanco";
            this.PicLogoBanco.Size = new System.Drawing.Size(152, 32);
            this.PicLogoBanco.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.PicLogoBanco.TabIndex = 69;
            this.PicLogoBanco.TabStop = false;
            this.ToolTip1.SetToolTip(this.PicLogoBanco, "Logo del banco");
            // 
            // lblFolio
            // 
            this.lblFolio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblFolio.Location = new System.Drawing.Point(184, 120);
            this.lblFolio.Name = "lblFolio";
            this.lblFolio.Size = new System.Drawing.Size(64, 20);
            this.lblFolio.TabIndex = 68;
            this.lblFolio.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.ToolTip1.SetToolTip(this.lblFolio, "Presentación del folio en la referencia de la póliza contable");
            // 
            // txtDig
            // 
            this.txtDig.Location = new System.Drawing.Point(160, 120);
            this.txtDig.MaxLength = 2;
            this.txtDig.Name = "txtDig";
            this.txtDig.Size = new System.Drawing.Size(24, 20);
            this.txtDig.TabIndex = 6;
            this.ToolTip1.SetToolTip(this.txtDig, "Número de dígitos del Folio del cheque");
            // 
            // txtFol
            // 
            this.txtFol.Location = new System.Drawing.Point(104, 120);
            this.txtFol.MaxLength = 8;
            this.txtFol.Name = "txtFol";
            this.txtFol.Size = new System.Drawing.Size(56, 20);
            this.txtFol.TabIndex = 5;
            this.ToolTip1.SetToolTip(this.txtFol, "Folio del cheque");
            // 
            // txtCtaBan
            // 
            this.txtCtaBan.Location = new System.Drawing.Point(104, 96);
            this.txtCtaBan.Name = "txtCtaBan";
            this.txtCtaBan.Size = new System.Drawing.Size(168, 20);
            this.txtCtaBan.TabIndex = 4;
            this.ToolTip1.SetToolTip(this.txtCtaBan, "Cuenta Bancaria de la empresa");
            // 
            // txtSuc
            // 
            this.txtSuc.Location = new System.Drawing.Point(104, 72);
            this.txtSuc.Name = "txtSuc";
            this.txtSuc.Size = new System.Drawing.Size(368, 20);
            this.txtSuc.TabIndex = 3;
            this.ToolTip1.SetToolTip(this.txtSuc, "Sucursal del banco");
            // 
            // txtNom
            // 
            this.txtNom.Location = new System.Drawing.Point(104, 48);
            this.txtNom.Name = "txtNom";
            this.txtNom.Size = new System.Drawing.Size(368, 20);
            this.txtNom.TabIndex = 2;
            this.ToolTip1.SetToolTip(this.txtNom, "Nombre del banco");
            // 
            // fraCom2
            // 
            this.fraCom2.Controls.Add(this.lblSub3x);
            this.fraCom2.Controls.Add(this.lblSub2x);
            this.fraCom2.Controls.Add(this.lblSub1x);
            this.fraCom2.Controls.Add(this.lblMayorx);
            this.fraCom2.Controls.Add(this.Label13);
            this.fraCom2.Location = new System.Drawing.Point(168, 264);
            this.fraCom2.Name = "fraCom2";
            this.fraCom2.Size = new System.Drawing.Size(304, 80);
            this.fraCom2.TabIndex = 66;
            this.fraCom2.TabStop = false;
            // 
            // lblSub3x
            // 
            this.lblSub3x.AutoSize = true;
            this.lblSub3x.ForeColor = System.Drawing.Color.Red;
            this.lblSub3x.Location = new System.Drawing.Point(16, 57);
            this.lblSub3x.Name = "lblSub3x";
            this.lblSub3x.Size = new System.Drawing.Size(59, 13);
            this.lblSub3x.TabIndex = 64;
            this.lblSub3x.Text = "BANAMEX";
            this.lblSub3x.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ToolTip1.SetToolTip(this.lblSub3x, "Sub Cuenta 3");
            // 
            // lblSub2x
            // 
            this.lblSub2x.AutoSize = true;
            this.lblSub2x.ForeColor = System.Drawing.Color.Green;
            this.lblSub2x.Location = new System.Drawing.Point(16, 41);
            this.lblSub2x.Name = "lblSub2x";
            this.lblSub2x.Size = new System.Drawing.Size(111, 13);
            this.lblSub2x.TabIndex = 63;
            this.lblSub2x.Text = "MONEDA NACIONAL";
            this.lblSub2x.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ToolTip1.SetToolTip(this.lblSub2x, "Sub Cuenta 2");
            // 
            // lblSub1x
            // 
            this.lblSub1x.AutoSize = true;
            this.lblSub1x.ForeColor = System.Drawing.Color.Blue;
            this.lblSub1x.Location = new System.Drawing.Point(16, 25);
            this.lblSub1x.Name = "lblSub1x";
            this.lblSub1x.Size = new System.Drawing.Size(48, 13);
            this.lblSub1x.TabIndex = 62;
            this.lblSub1x.Text = "MATRIZ";
            this.lblSub1x.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ToolTip1.SetToolTip(this.lblSub1x, "Sub Cuenta 1");
            // 
            // lblMayorx
            // 
            this.lblMayorx.AutoSize = true;
            this.lblMayorx.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblMayorx.ForeColor = System.Drawing.Color.DarkOrange;
            this.lblMayorx.Location = new System.Drawing.Point(16, 11);
            this.lblMayorx.Name = "lblMayorx";
            this.lblMayorx.Size = new System.Drawing.Size(57, 13);
            this.lblMayorx.TabIndex = 61;
            this.lblMayorx.Text = "BANCOS";
            this.lblMayorx.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ToolTip1.SetToolTip(this.lblMayorx, "Cuenta de Mayor");
            // 
            // Label13
            // 
            this.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label13.Location = new System.Drawing.Point(8, 8);
            this.Label13.Name = "Label13";
            this.Label13.Size = new System.Drawing.Size(288, 67);
            this.Label13.TabIndex = 57;
            // 
            // fraCom
            // 
            this.fraCom.Controls.Add(this.Label14);
            this.fraCom.Controls.Add(this.GroupBox9);
            this.fraCom.Location = new System.Drawing.Point(8, 264);
            this.fraCom.Name = "fraCom";
            this.fraCom.Size = new System.Drawing.Size(160, 56);
            this.fraCom.TabIndex = 2;
            this.fraCom.TabStop = false;
            // 
            // Label14
            // 
            this.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label14.Location = new System.Drawing.Point(8, 8);
            this.Label14.Name = "Label14";
            this.Label14.Size = new System.Drawing.Size(144, 16);
            this.Label14.TabIndex = 63;
            this.Label14.Text = "Complementaria Dólares";
            this.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // GroupBox9
            // 
            this.GroupBox9.Controls.Add(this.txtCc1x);
            this.GroupBox9.Controls.Add(this.txtcc4x);
            this.GroupBox9.Controls.Add(this.txtcc3x);
            this.GroupBox9.Controls.Add(this.txtcc2x);
            this.GroupBox9.Location = new System.Drawing.Point(8, 19);
            this.GroupBox9.Name = "GroupBox9";
            this.GroupBox9.Size = new System.Drawing.Size(144, 32);
            this.GroupBox9.TabIndex = 0;
            this.GroupBox9.TabStop = false;
            // 
            // txtCc1x
            // 
            this.txtCc1x.ContextMenu = this.cmnuCtaComp;
            this.txtCc1x.Location = new System.Drawing.Point(8, 8);
            this.txtCc1x.MaxLength = 4;
            this.txtCc1x.Name = "txtCc1x";
            this.txtCc1x.Size = new System.Drawing.Size(32, 20);
            this.txtCc1x.TabIndex = 0;
            this.ToolTip1.SetToolTip(this.txtCc1x, "Clic derecho para consultar cuentas");
            // 
            // cmnuCtaComp
            // 
            this.cmnuCtaComp.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mniConCatComp});
            // 
            // mniConCatComp
            // 
            this.mniConCatComp.Index = 0;
            this.mniConCatComp.Text = "&Consultar catálogo de cuentas";
            // 
            // txtcc4x
            // 
            this.txtcc4x.Location = new System.Drawing.Point(104, 8);
            this.txtcc4x.MaxLength = 4;
            this.txtcc4x.Name = "txtcc4x";
            this.txtcc4x.Size = new System.Drawing.Size(32, 20);
            this.txtcc4x.TabIndex = 3;
            this.ToolTip1.SetToolTip(this.txtcc4x, "SubCuenta3");
            // 
            // txtcc3x
            // 
            this.txtcc3x.Location = new System.Drawing.Point(72, 8);
            this.txtcc3x.MaxLength = 4;
            this.txtcc3x.Name = "txtcc3x";
            this.txtcc3x.Size = new System.Drawing.Size(32, 20);
            this.txtcc3x.TabIndex = 2;
            this.ToolTip1.SetToolTip(this.txtcc3x, "SubCuenta2");
            // 
            // txtcc2x
            // 
            this.txtcc2x.Location = new System.Drawing.Point(40, 8);
            this.txtcc2x.MaxLength = 4;
            this.txtcc2x.Name = "txtcc2x";
            this.txtcc2x.Size = new System.Drawing.Size(32, 20);
            this.txtcc2x.TabIndex = 1;
            this.ToolTip1.SetToolTip(this.txtcc2x, "SubCuenta1");
            // 
            // GroupBox6
            // 
            this.GroupBox6.Location = new System.Drawing.Point(8, 168);
            this.GroupBox6.Name = "GroupBox6";
            this.GroupBox6.Size = new System.Drawing.Size(464, 8);
            this.GroupBox6.TabIndex = 64;
            this.GroupBox6.TabStop = false;
            // 
            // fraCta2
            // 
            this.fraCta2.Controls.Add(this.lblSub3);
            this.fraCta2.Controls.Add(this.lblSub2);
            this.fraCta2.Controls.Add(this.lblSub1);
            this.fraCta2.Controls.Add(this.lblMayor);
            this.fraCta2.Controls.Add(this.Label9);
            this.fraCta2.Location = new System.Drawing.Point(168, 184);
            this.fraCta2.Name = "fraCta2";
            this.fraCta2.Size = new System.Drawing.Size(304, 80);
            this.fraCta2.TabIndex = 63;
            this.fraCta2.TabStop = false;
            // 
            // lblSub3
            // 
            this.lblSub3.AutoSize = true;
            this.lblSub3.ForeColor = System.Drawing.Color.Red;
            this.lblSub3.Location = new System.Drawing.Point(16, 57);
            this.lblSub3.Name = "lblSub3";
            this.lblSub3.Size = new System.Drawing.Size(59, 13);
            this.lblSub3.TabIndex = 64;
            this.lblSub3.Text = "BANAMEX";
            this.lblSub3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ToolTip1.SetToolTip(this.lblSub3, "Sub Cuenta 3");
            // 
            // lblSub2
            // 
            this.lblSub2.AutoSize = true;
            this.lblSub2.ForeColor = System.Drawing.Color.Green;
            this.lblSub2.Location = new System.Drawing.Point(16, 41);
            this.lblSub2.Name = "lblSub2";
            this.lblSub2.Size = new System.Drawing.Size(111, 13);
            this.lblSub2.TabIndex = 63;
            this.lblSub2.Text = "MONEDA NACIONAL";
            this.lblSub2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ToolTip1.SetToolTip(this.lblSub2, "Sub Cuenta 2");
            // 
            // lblSub1
            // 
            this.lblSub1.AutoSize = true;
            this.lblSub1.ForeColor = System.Drawing.Color.Blue;
            this.lblSub1.Location = new System.Drawing.Point(16, 25);
            this.lblSub1.Name = "lblSub1";
            this.lblSub1.Size = new System.Drawing.Size(48, 13);
            this.lblSub1.TabIndex = 62;
            this.lblSub1.Text = "MATRIZ";
            this.lblSub1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ToolTip1.SetToolTip(this.lblSub1, "Sub Cuenta 1");
            // 
            // lblMayor
            // 
            this.lblMayor.AutoSize = true;
            this.lblMayor.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblMayor.ForeColor = System.Drawing.Color.DarkOrange;
            this.lblMayor.Location = new System.Drawing.Point(16, 11);
            this.lblMayor.Name = "lblMayor";
            this.lblMayor.Size = new System.Drawing.Size(57, 13);
            this.lblMayor.TabIndex = 61;
            this.lblMayor.Text = "BANCOS";
            this.lblMayor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ToolTip1.SetToolTip(this.lblMayor, "Cuenta de Mayor");
            // 
            // Label9
            // 
            this.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label9.Location = new System.Drawing.Point(8, 8);
            this.Label9.Name = "Label9";
            this.Label9.Size = new System.Drawing.Size(288, 67);
            this.Label9.TabIndex = 57;
            // 
            // fraCta
            // 
            this.fraCta.Controls.Add(this.Label8);
            this.fraCta.Controls.Add(this.GroupBox4);
            this.fraCta.Location = new System.Drawing.Point(8, 184);
            this.fraCta.Name = "fraCta";
            this.fraCta.Size = new System.Drawing.Size(160, 56);
            this.fraCta.TabIndex = 1;
            this.fraCta.TabStop = false;
            // 
            // Label8
            // 
            this.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label8.Location = new System.Drawing.Point(8, 8);
            this.Label8.Name = "Label8";
            this.Label8.Size = new System.Drawing.Size(144, 16);
            this.Label8.TabIndex = 63;
            this.Label8.Text = "Cuenta Contable";
            this.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // GroupBox4
            // 
            this.GroupBox4.Controls.Add(this.txtCc1);
            this.GroupBox4.Controls.Add(this.txtCc4);
            this.GroupBox4.Controls.Add(this.txtCc3);
            this.GroupBox4.Controls.Add(this.txtCc2);
            this.GroupBox4.Location = new System.Drawing.Point(8, 19);
            this.GroupBox4.Name = "GroupBox4";
            this.GroupBox4.Size = new System.Drawing.Size(144, 32);
            this.GroupBox4.TabIndex = 1;
            this.GroupBox4.TabStop = false;
            // 
            // txtCc1
            // 
            this.txtCc1.ContextMenu = this.cmnCtaContab;
            this.txtCc1.Location = new System.Drawing.Point(8, 8);
            this.txtCc1.MaxLength = 4;
            this.txtCc1.Name = "txtCc1";
            this.txtCc1.Size = new System.Drawing.Size(32, 20);
            this.txtCc1.TabIndex = 0;
            this.ToolTip1.SetToolTip(this.txtCc1, "Clic derecho para consultar cuentas");
            // 
            // cmnCtaContab
            // 
            this.cmnCtaContab.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mniConCatCta});
            // 
            // mniConCatCta
            // 
            this.mniConCatCta.Index = 0;
            this.mniConCatCta.Text = "&Consultar catálogo de cuentas";
            // 
            // txtCc4
            // 
            this.txtCc4.Location = new System.Drawing.Point(104, 8);
            this.txtCc4.MaxLength = 4;
            this.txtCc4.Name = "txtCc4";
            this.txtCc4.Size = new System.Drawing.Size(32, 20);
            this.txtCc4.TabIndex = 3;
            this.ToolTip1.SetToolTip(this.txtCc4, "SubCuenta3");
            // 
            // txtCc3
            // 
            this.txtCc3.Location = new System.Drawing.Point(72, 8);
            this.txtCc3.MaxLength = 4;
            this.txtCc3.Name = "txtCc3";
            this.txtCc3.Size = new System.Drawing.Size(32, 20);
            this.txtCc3.TabIndex = 2;
            this.ToolTip1.SetToolTip(this.txtCc3, "SubCuenta2");
            // 
            // txtCc2
            // 
            this.txtCc2.Location = new System.Drawing.Point(40, 8);
            this.txtCc2.MaxLength = 4;
            this.txtCc2.Name = "txtCc2";
            this.txtCc2.Size = new System.Drawing.Size(32, 20);
            this.txtCc2.TabIndex = 1;
            this.ToolTip1.SetToolTip(this.txtCc2, "SubCuenta1");
            // 
            // fraMon
            // 
            this.fraMon.Controls.Add(this.rad2);
            this.fraMon.Controls.Add(this.rad1);
            this.fraMon.Location = new System.Drawing.Point(104, 136);
            this.fraMon.Name = "fraMon";
            this.fraMon.Size = new System.Drawing.Size(136, 32);
            this.fraMon.TabIndex = 3;
            this.fraMon.TabStop = false;
            // 
            // rad2
            // 
            this.rad2.Location = new System.Drawing.Point(64, 8);
            this.rad2.Name = "rad2";
            this.rad2.Size = new System.Drawing.Size(64, 16);
            this.rad2.TabIndex = 1;
            this.rad2.Text = "Dólares";
            this.ToolTip1.SetToolTip(this.rad2, "Moneda dólares");
            // 
            // rad1
            // 
            this.rad1.Checked = true;
            this.rad1.Location = new System.Drawing.Point(8, 8);
            this.rad1.Name = "rad1";
            this.rad1.Size = new System.Drawing.Size(56, 16);
            this.rad1.TabIndex = 0;
            this.rad1.TabStop = true;
            this.rad1.Text = "Pesos";
            this.ToolTip1.SetToolTip(this.rad1, "Moneda pesos");
            // 
            // Label6
            // 
            this.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label6.Location = new System.Drawing.Point(8, 145);
            this.Label6.Name = "Label6";
            this.Label6.Size = new System.Drawing.Size(96, 20);
            this.Label6.TabIndex = 53;
            this.Label6.Text = "Moneda";
            this.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label4
            // 
            this.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label4.Location = new System.Drawing.Point(8, 120);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(96, 20);
            this.Label4.TabIndex = 52;
            this.Label4.Text = "Folio del cheque";
            this.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label3
            // 
            this.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label3.Location = new System.Drawing.Point(8, 96);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(96, 20);
            this.Label3.TabIndex = 50;
            this.Label3.Text = "Cuenta Bancaria";
            this.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label1
            // 
            this.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label1.Location = new System.Drawing.Point(8, 72);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(96, 20);
            this.Label1.TabIndex = 48;
            this.Label1.Text = "Sucursal";
            this.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label5
            // 
            this.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label5.Location = new System.Drawing.Point(8, 24);
            this.Label5.Name = "Label5";
            this.Label5.Size = new System.Drawing.Size(96, 20);
            this.Label5.TabIndex = 46;
            this.Label5.Text = "Banco";
            this.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label2
            // 
            this.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label2.Location = new System.Drawing.Point(8, 48);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(96, 20);
            this.Label2.TabIndex = 40;
            this.Label2.Text = "Nombre";
            this.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // txtBan
            // 
            this.txtBan.ContextMenu = this.cmnCatCen;
            this.txtBan.Location = new System.Drawing.Point(104, 24);
            this.txtBan.MaxLength = 2;
            this.txtBan.Name = "txtBan";
            this.txtBan.Size = new System.Drawing.Size(24, 20);
            this.txtBan.TabIndex = 0;
            this.ToolTip1.SetToolTip(this.txtBan, "Clic derecho para consultar bancos");
            // 
            // nudMaxMov
            // 
            this.nudMaxMov.Location = new System.Drawing.Point(248, 144);
            this.nudMaxMov.Maximum = new decimal(new int[] {
            50,
            0,
            0,
            0});
            this.nudMaxMov.Name = "nudMaxMov";
            this.nudMaxMov.ReadOnly = true;
            this.nudMaxMov.Size = new System.Drawing.Size(40, 20);
            this.nudMaxMov.TabIndex = 7;
            this.nudMaxMov.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.ToolTip1.SetToolTip(this.nudMaxMov, "Máximo de movimientos por póliza.");
            // 
            // ttbaSep1
            // 
            this.ttbaSep1.Name = "ttbaSep1";
            this.ttbaSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // ToolBarButton10
            // 
            this.ToolBarButton10.Name = "ToolBarButton10";
            this.ToolBarButton10.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // ConsultarCuentas
            // 
            this.ConsultarCuentas.ImageIndex = 14;
            this.ConsultarCuentas.Name = "ConsultarCuentas";
            this.ConsultarCuentas.ToolTipText = "Consultar Bancos";
            // 
            // imlToolBar
            // 
            this.imlToolBar.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imlToolBar.ImageStream")));
            this.imlToolBar.TransparentColor = System.Drawing.Color.Transparent;
            this.imlToolBar.Images.SetKeyName(0, "");
            this.imlToolBar.Images.SetKeyName(1, "");
            this.imlToolBar.Images.SetKeyName(2, "");
            this.imlToolBar.Images.SetKeyName(3, "");
            this.imlToolBar.Images.SetKeyName(4, "");
            this.imlToolBar.Images.SetKeyName(5, "");
            this.imlToolBar.Images.SetKeyName(6, "");
            this.imlToolBar.Images.SetKeyName(7, "");
            this.imlToolBar.Images.SetKeyName(8, "");
            this.imlToolBar.Images.SetKeyName(9, "");
            this.imlToolBar.Images.SetKeyName(10, "");
            this.imlToolBar.Images.SetKeyName(11, "");
            this.imlToolBar.Images.SetKeyName(12, "");
            this.imlToolBar.Images.SetKeyName(13, "");
            this.imlToolBar.Images.SetKeyName(14, "");
            this.imlToolBar.Images.SetKeyName(15, "");
            // 
            // ToolBarButton1
            // 
            this.ToolBarButton1.Name = "ToolBarButton1";
            this.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // Grabar
            // 
            this.Grabar.ImageIndex = 5;
            this.Grabar.Name = "Grabar";
            this.Grabar.ToolTipText = "Grabar";
            // 
            // ToolBarButton11
            // 
            this.ToolBarButton11.Name = "ToolBarButton11";
            this.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // ToolBarButton9
            // 
            this.ToolBarButton9.Name = "ToolBarButton9";
            this.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // ToolBarButton6
            // 
            this.ToolBarButton6.Name = "ToolBarButton6";
            this.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // ToolBarButton7
            // 
            this.ToolBarButton7.Name = "ToolBarButton7";
            this.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // ToolBarButton8
            // 
            this.ToolBarButton8.Name = "ToolBarButton8";
            this.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // tbaPrincipal
            // 
            this.tbaPrincipal.Buttons.AddRange(new System.Windows.Forms.ToolBarButton[] {
            this.ttbaSep1,
            this.ToolBarButton10,
            this.ConsultarCuentas,
            this.ToolBarButton6,
            this.ToolBarButton7,
            this.ToolBarButton8,
            this.ToolBarButton9,
            this.ToolBarButton1,
            this.Grabar,
            this.ToolBarButton11,
            this.Cancelar,
            this.ToolBarButton13,
            this.Borrar,
            this.ToolBarButton2,
            this.ToolBarButton3,
            this.ToolBarButton4,
            this.ToolBarButton5,
            this.ToolBarButton14,
            this.BorraCtaContab,
            this.ToolBarButton12,
            this.BorrarCtaComp,
            this.ToolBarButton15,
            this.BorrarLogo});
            this.tbaPrincipal.DropDownArrows = true;
            this.tbaPrincipal.ImageList = this.imlToolBar;
            this.tbaPrincipal.Location = new System.Drawing.Point(0, 0);
            this.tbaPrincipal.Name = "tbaPrincipal";
            this.tbaPrincipal.ShowToolTips = true;
            this.tbaPrincipal.Size = new System.Drawing.Size(502, 28);
            this.tbaPrincipal.TabIndex = 40;
            // 
            // ToolBarButton2
            // 
            this.ToolBarButton2.Name = "ToolBarButton2";
            this.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // ToolBarButton3
            // 
            this.ToolBarButton3.Name = "ToolBarButton3";
            this.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // ToolBarButton4
            // 
            this.ToolBarButton4.Name = "ToolBarButton4";
            this.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // ToolBarButton5
            // 
            this.ToolBarButton5.Name = "ToolBarButton5";
            this.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // ToolBarButton14
            // 
            this.ToolBarButton14.Name = "ToolBarButton14";
            this.ToolBarButton14.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // BorraCtaContab
            // 
            this.BorraCtaContab.ImageIndex = 15;
            this.BorraCtaContab.Name = "BorraCtaContab";
            this.BorraCtaContab.ToolTipText = "Borrar cuenta contable";
            // 
            // ToolBarButton12
            // 
            this.ToolBarButton12.Name = "ToolBarButton12";
            this.ToolBarButton12.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // BorrarCtaComp
            // 
            this.BorrarCtaComp.ImageIndex = 15;
            this.BorrarCtaComp.Name = "BorrarCtaComp";
            this.BorrarCtaComp.ToolTipText = "Borrar cuenta complementaria dólares";
            // 
            // ToolBarButton15
            // 
            this.ToolBarButton15.Name = "ToolBarButton15";
            this.ToolBarButton15.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // BorrarLogo
            // 
            this.BorrarLogo.ImageIndex = 15;
            this.BorrarLogo.Name = "BorrarLogo";
            this.BorrarLogo.ToolTipText = "Borrar Logo";
            // 
            // PicLogo
            // 
            this.PicLogo.Location = new System.Drawing.Point(8, 392);
            this.PicLogo.Name = "PicLogo";
            this.PicLogo.Size = new System.Drawing.Size(96, 32);
            this.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.PicLogo.TabIndex = 41;
            this.PicLogo.TabStop = false;
            // 
            // cmsConBancos
            // 
            this.cmsConBancos.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuConBancos});
            this.cmsConBancos.Name = "cmsConBanSat";
            this.cmsConBancos.Size = new System.Drawing.Size(167, 26);
            // 
            // mnuConBancos
            // 
            this.mnuConBancos.Name = "mnuConBancos";
            this.mnuConBancos.Size = new System.Drawing.Size(166, 22);
            this.mnuConBancos.Text = "&Consultar Bancos";
            // 
            // frmCxp_ALtaBancos
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(502, 428);
            this.Controls.Add(this.GroupBox1);
            this.Controls.Add(this.tbaPrincipal);
            this.Controls.Add(this.PicLogo);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmCxp_ALtaBancos";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Sistema de Cuentas por Pagar - Alta de Bancos";
            ((System.ComponentModel.ISupportInitialize)(this.ErrorProv)).EndInit();
            this.GroupBox1.ResumeLayout(false);
            this.GroupBox1.PerformLayout();
            this.cmsConBanSat.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.PicLogoBanco)).EndInit();
            this.fraCom2.ResumeLayout(false);
            this.fraCom2.PerformLayout();
            this.fraCom.ResumeLayout(false);
            this.GroupBox9.ResumeLayout(false);
            this.GroupBox9.PerformLayout();
            this.fraCta2.ResumeLayout(false);
            this.fraCta2.PerformLayout();
            this.fraCta.ResumeLayout(false);
            this.GroupBox4.ResumeLayout(false);
            this.GroupBox4.PerformLayout();
            this.fraMon.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.nudMaxMov)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.PicLogo)).EndInit();
            this.cmsConBancos.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion
	}
}
