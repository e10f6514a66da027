/*
 * Builds this form's controls (toolbar, header fields, item entry row, read-only grid and totals
 * box), nesting them in group boxes while layout is suspended, then resumes layout.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using CrystalDecisions.Windows.Forms;
using CrystalDecisions.Shared; 
using CrystalDecisions.CrystalReports;
using CrystalDecisions.CrystalReports.Engine;


using System.ServiceModel.Configuration; 
using System.ServiceModel;
using System.Management;
using InstAuditoria;
using ActualizaBDOpe;
using dllActualizaSsDat;
using dllActualizaSsKey;
using dllInstServSierra;
using System.ServiceModel.Description;

namespace SelraRix
{
	public partial class frmOrd_ManModConc : System.Windows.Forms.Form
	{
		
		/// <summary>
		/// The grid style only applies to a table named "tblCdx", and its columns show only fields
		/// whose names match their MappingName values.
		/// </summary>
		[System.Diagnostics.DebuggerStepThrough]	
		private void InitializeComponent()
		{
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmOrd_ManModConc));
            this.tbaPrincipal = new System.Windows.Forms.ToolBar();
            this.ToolBarButton8 = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton9 = new System.Windows.Forms.ToolBarButton();
            this.OrdCom = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton5 = new System.Windows.Forms.ToolBarButton();
            this.Parametros = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton1 = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton2 = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton3 = new System.Windows.Forms.ToolBarButton();
            this.Grabar = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton11 = new System.Windows.Forms.ToolBarButton();
            this.Cancelar = new System.Windows.Forms.ToolBarButton();
            this.ToolBarButton13 = new System.Windows.Forms.ToolBarButton();
            this.Imprimir = new System.Windows.Forms.ToolBarButton();
            this.imlToolBar = new System.Windows.Forms.ImageList(this.components);
            this.ErrorProv = new System.Windows.Forms.ErrorProvider(this.components);
            this.ToolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.dtpFec = new System.Windows.Forms.DateTimePicker();
            this.btnBorrar = new System.Windows.Forms.Button();
            this.txtCan = new System.Windows.Forms.TextBox();
            this.Label9 = new System.Windows.Forms.Label();
            this.txtIns = new System.Windows.Forms.TextBox();
            this.cmnuIns = new System.Windows.Forms.ContextMenu();
            this.mnuConIns = new System.Windows.Forms.MenuItem();
            this.mnuAltIns = new System.Windows.Forms.MenuItem();
            this.MenuItem2 = new System.Windows.Forms.MenuItem();
            this.mnuConAgr = new System.Windows.Forms.MenuItem();
            this.MenuItem3 = new System.Windows.Forms.MenuItem();
            this.txtTipIns = new System.Windows.Forms.TextBox();
            this.lblIns = new System.Windows.Forms.Label();
            this.Label14 = new System.Windows.Forms.Label();
            this.Label17 = new System.Windows.Forms.Label();
            this.lblUni = new System.Windows.Forms.Label();
            this.Label26 = new System.Windows.Forms.Label();
            this.txtUni = new System.Windows.Forms.TextBox();
            this.Label27 = new System.Windows.Forms.Label();
            this.btnGrabar = new System.Windows.Forms.Button();
            this.lblPorIva = new System.Windows.Forms.Label();
            this.txtIva = new System.Windows.Forms.TextBox();
            this.txtFac = new ControlTextBoxString.clase_TextBoxString();
            this.cmnuCom = new System.Windows.Forms.ContextMenu();
            this.mnuConCom = new System.Windows.Forms.MenuItem();
            this.mnuConFacRes = new System.Windows.Forms.MenuItem();
            this.mnuConFacDet = new System.Windows.Forms.MenuItem();
            this.mnuModFacCom = new System.Windows.Forms.MenuItem();
            this.grdCdx = new System.Windows.Forms.DataGrid();
            this.DataGridTableStyle1 = new System.Windows.Forms.DataGridTableStyle();
            this.InsO = new SelraRix.DataGridTextBoxColumnNoActiveCell();
            this.DesO = new SelraRix.DataGridTextBoxColumnNoActiveCell();
            this.CanO = new SelraRix.DataGridTextBoxColumnNoActiveCell();
            this.UniO = new SelraRix.DataGridTextBoxColumnNoActiveCell();
            this.UnitO = new SelraRix.DataGridTextBoxColumnNoActiveCell();
            this.ExtO = new SelraRix.DataGridTextBoxColumnNoActiveCell();
            this.IvaO = new SelraRix.DataGridTextBoxColumnNoActiveCell();
            this.btnLimpiar = new System.Windows.Forms.Button();
            this.lblReg = new System.Windows.Forms.Label();
            this.lblNomMes = new System.Windows.Forms.Label();
            this.txtTca = new System.Windows.Forms.TextBox();
            this.Label2 = new System.Windows.Forms.Label();
            this.lblExiTit = new System.Windows.Forms.Label();
            this.lblExi = new System.Windows.Forms.Label();
            this.txtTabIva = new ControlTextBoxEntero.clase_TextBoxEntero();
            this.cmnuIva = new System.Windows.Forms.ContextMenu();
            this.mnuConIva = new System.Windows.Forms.MenuItem();
            this.mnuAltIva = new System.Windows.Forms.MenuItem();
            this.lblIva = new System.Windows.Forms.Label();
            this.Label5 = new System.Windows.Forms.Label();
            this.chkIva = new System.Windows.Forms.CheckBox();
            this.radD = new System.Windows.Forms.RadioButton();
            this.radP = new System.Windows.Forms.RadioButton();
            this.Label22 = new System.Windows.Forms.Label();
            this.Label3 = new System.Windows.Forms.Label();
            this.lblTot = new System.Windows.Forms.Label();
            this.lblSub = new System.Windows.Forms.Label();
            this.lblMon = new System.Windows.Forms.Label();
            this.cmnuPrv = new System.Windows.Forms.ContextMenu();
            this.mncPrv = new System.Windows.Forms.MenuItem();
            this.mnuAltPrv = new System.Windows.Forms.MenuItem();
            this.MenuItem1 = new System.Windows.Forms.MenuItem();
            this.mnuConOrdCom = new System.Windows.Forms.MenuItem();
            this.mnuModOrdCom = new System.Windows.Forms.MenuItem();
            this.cmnuAlm = new System.Windows.Forms.ContextMenu();
            this.mnuConAlm = new System.Windows.Forms.MenuItem();
            this.mnuAltAlm = new System.Windows.Forms.MenuItem();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.PictureBox1 = new System.Windows.Forms.PictureBox();
            this.GroupBox5 = new System.Windows.Forms.GroupBox();
            this.fraTipCam = new System.Windows.Forms.GroupBox();
            this.Label7 = new System.Windows.Forms.Label();
            this.fraIva = new System.Windows.Forms.GroupBox();
            this.fraTabIva = new System.Windows.Forms.GroupBox();
            this.Label8 = new System.Windows.Forms.Label();
            this.Label15 = new System.Windows.Forms.Label();
            this.fraMon = new System.Windows.Forms.GroupBox();
            this.GroupBox3 = new System.Windows.Forms.GroupBox();
            this.GroupBox4 = new System.Windows.Forms.GroupBox();
            this.Label20 = new System.Windows.Forms.Label();
            this.Label19 = new System.Windows.Forms.Label();
            this.Label11 = new System.Windows.Forms.Label();
            this.Label25 = new System.Windows.Forms.Label();
            this.GroupBox9 = new System.Windows.Forms.GroupBox();
            this.GroupBox2 = new System.Windows.Forms.GroupBox();
            this.lblImporteTexto = new System.Windows.Forms.Label();
            this.GroupBox6 = new System.Windows.Forms.GroupBox();
            this.PicLogo = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.ErrorProv)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdCdx)).BeginInit();
            this.GroupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox1)).BeginInit();
            this.GroupBox5.SuspendLayout();
            this.fraTipCam.SuspendLayout();
            this.fraIva.SuspendLayout();
            this.fraTabIva.SuspendLayout();
            this.fraMon.SuspendLayout();
            this.GroupBox3.SuspendLayout();
            this.GroupBox4.SuspendLayout();
            this.GroupBox9.SuspendLayout();
            this.GroupBox6.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PicLogo)).BeginInit();
            this.SuspendLayout();
            // 
            // tbaPrincipal
            // 
            this.tbaPrincipal.Buttons.AddRange(new System.Windows.Forms.ToolBarButton[] {
            this.ToolBarButton8,
            this.ToolBarButton9,
            this.OrdCom,
            this.ToolBarButton5,
            this.Parametros,
            this.ToolBarButton1,
            this.ToolBarButton2,
            this.ToolBarButton3,
            this.Grabar,
            this.ToolBarButton11,
            this.Cancelar,
            this.ToolBarButton13,
            this.Imprimir});
            this.tbaPrincipal.DropDownArrows = true;
            this.tbaPrincipal.ImageList = this.imlToolBar;
            this.tbaPrincipal.Location = new System.Drawing.Point(0, 0);
            this.tbaPrincipal.Name = "tbaPrincipal";
            this.tbaPrincipal.ShowToolTips = true;
            this.tbaPrincipal.Size = new System.Drawing.Size(918, 28);
            this.tbaPrincipal.TabIndex = 31;
            // 
            // ToolBarButton8
            // 
            this.ToolBarButton8.Name = "ToolBarButton8";
            this.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // ToolBarButton9
            // 
            this.ToolBarButton9.Name = "ToolBarButton9";
            this.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // OrdCom
            // 
            this.OrdCom.ImageIndex = 14;
            this.OrdCom.Name = "OrdCom";
            this.OrdCom.ToolTipText = "Consultar Consursos";
            // 
            // ToolBarButton5
            // 
            this.ToolBarButton5.Name = "ToolBarButton5";
            this.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // Parametros
            // 
            this.Parametros.ImageIndex = 12;
            this.Parametros.Name = "Parametros";
            this.Parametros.ToolTipText = "Parámetros";
            // 
            // ToolBarButton1
            // 
            this.ToolBarButton1.Name = "ToolBarButton1";
            this.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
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
            // Cancelar
            // 
            this.Cancelar.ImageIndex = 6;
            this.Cancelar.Name = "Cancelar";
            this.Cancelar.ToolTipText = "Cancelar";
            // 
            // ToolBarButton13
            // 
            this.ToolBarButton13.Name = "ToolBarButton13";
            this.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator;
            // 
            // Imprimir
            // 
            this.Imprimir.ImageIndex = 13;
            this.Imprimir.Name = "Imprimir";
            this.Imprimir.ToolTipText = "Imprimir y grabar";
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
            // 
            // ErrorProv
            // 
            this.ErrorProv.ContainerControl = this;
            // 
            // dtpFec
            // 
            this.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            this.dtpFec.Location = new System.Drawing.Point(8, 24);
            this.dtpFec.Name = "dtpFec";
            this.dtpFec.Size = new System.Drawing.Size(88, 20);
            this.dtpFec.TabIndex = 0;
            this.ToolTip1.SetToolTip(this.dtpFec, "Fecha de concurso");
            // 
            // btnBorrar
            // 
            this.btnBorrar.Image = ((System.Drawing.Image)(resources.GetObject("btnBorrar.Image")));
            this.btnBorrar.Location = new System.Drawing.Point(8, 136);
            this.btnBorrar.Name = "btnBorrar";
            this.btnBorrar.Size = new System.Drawing.Size(24, 24);
            this.btnBorrar.TabIndex = 37;
            this.ToolTip1.SetToolTip(this.btnBorrar, "Borrar el registro");
            // 
            // txtCan
            // 
            this.txtCan.Location = new System.Drawing.Point(576, 24);
            this.txtCan.MaxLength = 12;
            this.txtCan.Name = "txtCan";
            this.txtCan.Size = new System.Drawing.Size(88, 20);
            this.txtCan.TabIndex = 2;
            this.txtCan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.ToolTip1.SetToolTip(this.txtCan, "Cantidad");
            // 
            // Label9
            // 
            this.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label9.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label9.ForeColor = System.Drawing.Color.Blue;
            this.Label9.Location = new System.Drawing.Point(8, 8);
            this.Label9.Name = "Label9";
            this.Label9.Size = new System.Drawing.Size(56, 16);
            this.Label9.TabIndex = 93;
            this.Label9.Text = "Insumo";
            this.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.ToolTip1.SetToolTip(this.Label9, "Clave del insumo ");
            // 
            // txtIns
            // 
            this.txtIns.ContextMenu = this.cmnuIns;
            this.txtIns.Location = new System.Drawing.Point(24, 24);
            this.txtIns.MaxLength = 5;
            this.txtIns.Name = "txtIns";
            this.txtIns.Size = new System.Drawing.Size(40, 20);
            this.txtIns.TabIndex = 1;
            this.ToolTip1.SetToolTip(this.txtIns, "Clic derecho para consultar insumos");
            // 
            // cmnuIns
            // 
            this.cmnuIns.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuConIns,
            this.mnuAltIns,
            this.MenuItem2,
            this.mnuConAgr,
            this.MenuItem3});
            // 
            // mnuConIns
            // 
            this.mnuConIns.Index = 0;
            this.mnuConIns.Text = "&Consultar insumos";
            // 
            // mnuAltIns
            // 
            this.mnuAltIns.Index = 1;
            this.mnuAltIns.Text = "&Alta de insumos";
            // 
            // MenuItem2
            // 
            this.MenuItem2.Index = 2;
            this.MenuItem2.Text = "-";
            // 
            // mnuConAgr
            // 
            this.mnuConAgr.Index = 3;
            this.mnuConAgr.Text = "Consultar a&grupaciones";
            // 
            // MenuItem3
            // 
            this.MenuItem3.Index = 4;
            this.MenuItem3.Text = "-";
            // 
            // txtTipIns
            // 
            this.txtTipIns.ContextMenu = this.cmnuIns;
            this.txtTipIns.Location = new System.Drawing.Point(8, 24);
            this.txtTipIns.MaxLength = 1;
            this.txtTipIns.Name = "txtTipIns";
            this.txtTipIns.Size = new System.Drawing.Size(16, 20);
            this.txtTipIns.TabIndex = 0;
            this.ToolTip1.SetToolTip(this.txtTipIns, "Tipo de insumo. Clic derecho para consultar insumos");
            // 
            // lblIns
            // 
            this.lblIns.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblIns.Location = new System.Drawing.Point(64, 24);
            this.lblIns.Name = "lblIns";
            this.lblIns.Size = new System.Drawing.Size(424, 20);
            this.lblIns.TabIndex = 2;
            this.lblIns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ToolTip1.SetToolTip(this.lblIns, "Descripción del insumo");
            // 
            // Label14
            // 
            this.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label14.Location = new System.Drawing.Point(64, 8);
            this.Label14.Name = "Label14";
            this.Label14.Size = new System.Drawing.Size(424, 16);
            this.Label14.TabIndex = 94;
            this.Label14.Text = "Descripción del insumo";
            this.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.ToolTip1.SetToolTip(this.Label14, "Descripción del insumo");
            // 
            // Label17
            // 
            this.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label17.Location = new System.Drawing.Point(576, 8);
            this.Label17.Name = "Label17";
            this.Label17.Size = new System.Drawing.Size(88, 16);
            this.Label17.TabIndex = 98;
            this.Label17.Text = "Cantidad";
            this.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.ToolTip1.SetToolTip(this.Label17, "Cantidad");
            // 
            // lblUni
            // 
            this.lblUni.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblUni.Location = new System.Drawing.Point(664, 24);
            this.lblUni.Name = "lblUni";
            this.lblUni.Size = new System.Drawing.Size(80, 20);
            this.lblUni.TabIndex = 3;
            this.lblUni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.ToolTip1.SetToolTip(this.lblUni, "Unidad ");
            // 
            // Label26
            // 
            this.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label26.Location = new System.Drawing.Point(664, 8);
            this.Label26.Name = "Label26";
            this.Label26.Size = new System.Drawing.Size(80, 16);
            this.Label26.TabIndex = 96;
            this.Label26.Text = "Unidad";
            this.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.ToolTip1.SetToolTip(this.Label26, "Unidad ");
            // 
            // txtUni
            // 
            this.txtUni.Location = new System.Drawing.Point(744, 24);
            this.txtUni.MaxLength = 12;
            this.txtUni.Name = "txtUni";
            this.txtUni.Size = new System.Drawing.Size(88, 20);
            this.txtUni.TabIndex = 3;
            this.txtUni.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.ToolTip1.SetToolTip(this.txtUni, "Costo unitario");
            // 
            // Label27
            // 
            this.Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label27.Location = new System.Drawing.Point(744, 8);
            this.Label27.Name = "Label27";
            this.Label27.Size = new System.Drawing.Size(88, 16);
            this.Label27.TabIndex = 102;
            this.Label27.Text = "Unitario";
            this.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.ToolTip1.SetToolTip(this.Label27, "Costo unitario");
            // 
            // btnGrabar
            // 
            this.btnGrabar.Image = ((System.Drawing.Image)(resources.GetObject("btnGrabar.Image")));
            this.btnGrabar.Location = new System.Drawing.Point(888, 136);
            this.btnGrabar.Name = "btnGrabar";
            this.btnGrabar.Size = new System.Drawing.Size(24, 24);
            this.btnGrabar.TabIndex = 94;
            this.ToolTip1.SetToolTip(this.btnGrabar, "Grabar el registro");
            // 
            // lblPorIva
            // 
            this.lblPorIva.Location = new System.Drawing.Point(32, 40);
            this.lblPorIva.Name = "lblPorIva";
            this.lblPorIva.Size = new System.Drawing.Size(48, 20);
            this.lblPorIva.TabIndex = 38;
            this.lblPorIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.ToolTip1.SetToolTip(this.lblPorIva, "Porcentaje de iva");
            // 
            // txtIva
            // 
            this.txtIva.Location = new System.Drawing.Point(96, 40);
            this.txtIva.MaxLength = 12;
            this.txtIva.Name = "txtIva";
            this.txtIva.Size = new System.Drawing.Size(80, 20);
            this.txtIva.TabIndex = 0;
            this.txtIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.ToolTip1.SetToolTip(this.txtIva, "Iva");
            // 
            // txtFac
            // 
            this.txtFac.ContextMenu = this.cmnuCom;
            this.txtFac.Location = new System.Drawing.Point(8, 24);
            this.txtFac.MaxLength = 12;
            this.txtFac.Name = "txtFac";
            this.txtFac.Size = new System.Drawing.Size(64, 20);
            this.txtFac.TabIndex = 0;
            this.txtFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
            this.ToolTip1.SetToolTip(this.txtFac, "Clic derecho para consultar concursos");
            // 
            // cmnuCom
            // 
            this.cmnuCom.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuConCom,
            this.mnuModFacCom});
            // 
            // mnuConCom
            // 
            this.mnuConCom.Index = 0;
            this.mnuConCom.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuConFacRes,
            this.mnuConFacDet});
            this.mnuConCom.Text = "&Consultar facturas";
            // 
            // mnuConFacRes
            // 
            this.mnuConFacRes.Index = 0;
            this.mnuConFacRes.Text = "&Resúmen";
            // 
            // mnuConFacDet
            // 
            this.mnuConFacDet.Index = 1;
            this.mnuConFacDet.Text = "&Detalle";
            // 
            // mnuModFacCom
            // 
            this.mnuModFacCom.Index = 1;
            this.mnuModFacCom.Text = "&Modificar facturas";
            // 
            // grdCdx
            // 
            this.grdCdx.CaptionForeColor = System.Drawing.Color.White;
            this.grdCdx.DataMember = "";
            this.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText;
            this.grdCdx.Location = new System.Drawing.Point(8, 8);
            this.grdCdx.Name = "grdCdx";
            this.grdCdx.ReadOnly = true;
            this.grdCdx.Size = new System.Drawing.Size(888, 240);
            this.grdCdx.TabIndex = 0;
            this.grdCdx.TableStyles.AddRange(new System.Windows.Forms.DataGridTableStyle[] {
            this.DataGridTableStyle1});
            this.ToolTip1.SetToolTip(this.grdCdx, "Clic o doble clic en registro para modificar");
            // 
            // DataGridTableStyle1
            // 
            this.DataGridTableStyle1.DataGrid = this.grdCdx;
            this.DataGridTableStyle1.GridColumnStyles.AddRange(new System.Windows.Forms.DataGridColumnStyle[] {
            this.InsO,
            this.DesO,
            this.CanO,
            this.UniO,
            this.UnitO,
            this.ExtO,
            this.IvaO});
            this.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText;
            this.DataGridTableStyle1.MappingName = "tblCdx";
            this.DataGridTableStyle1.ReadOnly = true;
            // 
            // InsO
            // 
            this.InsO.Alignment = System.Windows.Forms.HorizontalAlignment.Center;
            this.InsO.Format = "";
            this.InsO.FormatInfo = null;
            this.InsO.HeaderText = "Insumo";
            this.InsO.MappingName = "aIns";
            this.InsO.NullText = "";
            this.InsO.ReadOnly = true;
            this.InsO.Width = 50;
            // 
            // DesO
            // 
            this.DesO.Format = "";
            this.DesO.FormatInfo = null;
            this.DesO.HeaderText = "                       Descripción del insumo";
            this.DesO.MappingName = "aDes";
            this.DesO.NullText = "";
            this.DesO.ReadOnly = true;
            this.DesO.Width = 378;
            // 
            // CanO
            // 
            this.CanO.Alignment = System.Windows.Forms.HorizontalAlignment.Right;
            this.CanO.Format = "##0.0000";
            this.CanO.FormatInfo = null;
            this.CanO.HeaderText = "Cantidad  .";
            this.CanO.MappingName = "aCan";
            this.CanO.NullText = "";
            this.CanO.ReadOnly = true;
            this.CanO.Width = 105;
            // 
            // UniO
            // 
            this.UniO.Format = "";
            this.UniO.FormatInfo = null;
            this.UniO.HeaderText = "  Unidad";
            this.UniO.MappingName = "aUco";
            this.UniO.NullText = "";
            this.UniO.ReadOnly = true;
            this.UniO.Width = 64;
            // 
            // UnitO
            // 
            this.UnitO.Alignment = System.Windows.Forms.HorizontalAlignment.Right;
            this.UnitO.Format = "#,##0.0000";
            this.UnitO.FormatInfo = null;
            this.UnitO.HeaderText = "Unitario  .";
            this.UnitO.MappingName = "aUni";
            this.UnitO.NullText = "";
            this.UnitO.ReadOnly = true;
            this.UnitO.Width = 105;
            // 
            // ExtO
            // 
            this.ExtO.Alignment = System.Windows.Forms.HorizontalAlignment.Right;
            this.ExtO.Format = "#,##0.0000";
            this.ExtO.FormatInfo = null;
            this.ExtO.HeaderText = "Extension  .";
            this.ExtO.MappingName = "aExt";
            this.ExtO.NullText = "";
            this.ExtO.ReadOnly = true;
            this.ExtO.Width = 105;
            // 
            // IvaO
            // 
            this.IvaO.Alignment = System.Windows.Forms.HorizontalAlignment.Center;
            this.IvaO.Format = "";
            this.IvaO.FormatInfo = null;
            this.IvaO.HeaderText = "I";
            this.IvaO.MappingName = "aTiv";
            this.IvaO.NullText = "";
            this.IvaO.ReadOnly = true;
            this.IvaO.Width = 24;
            // 
            // btnLimpiar
            // 
            this.btnLimpiar.Image = ((System.Drawing.Image)(resources.GetObject("btnLimpiar.Image")));
            this.btnLimpiar.Location = new System.Drawing.Point(888, 136);
            this.btnLimpiar.Name = "btnLimpiar";
            this.btnLimpiar.Size = new System.Drawing.Size(24, 24);
            this.btnLimpiar.TabIndex = 97;
            this.ToolTip1.SetToolTip(this.btnLimpiar, "Limpiar el registro");
            // 
            // lblReg
            // 
            this.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblReg.Location = new System.Drawing.Point(8, 424);
            this.lblReg.Name = "lblReg";
            this.lblReg.Size = new System.Drawing.Size(32, 16);
            this.lblReg.TabIndex = 98;
            this.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.ToolTip1.SetToolTip(this.lblReg, "Número de registros");
            // 
            // lblNomMes
            // 
            this.lblNomMes.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblNomMes.ForeColor = System.Drawing.Color.Red;
            this.lblNomMes.Location = new System.Drawing.Point(392, 488);
            this.lblNomMes.Name = "lblNomMes";
            this.lblNomMes.Size = new System.Drawing.Size(128, 24);
            this.lblNomMes.TabIndex = 99;
            this.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.ToolTip1.SetToolTip(this.lblNomMes, "Mes de operación");
            // 
            // txtTca
            // 
            this.txtTca.Location = new System.Drawing.Point(8, 24);
            this.txtTca.MaxLength = 10;
            this.txtTca.Name = "txtTca";
            this.txtTca.Size = new System.Drawing.Size(72, 20);
            this.txtTca.TabIndex = 0;
            this.txtTca.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.ToolTip1.SetToolTip(this.txtTca, "Tipo de cambio");
            // 
            // Label2
            // 
            this.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label2.ForeColor = System.Drawing.Color.Blue;
            this.Label2.Location = new System.Drawing.Point(8, 8);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(64, 16);
            this.Label2.TabIndex = 1;
            this.Label2.Text = "Concurso";
            this.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.ToolTip1.SetToolTip(this.Label2, "Concurso");
            // 
            // lblExiTit
            // 
            this.lblExiTit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblExiTit.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblExiTit.Location = new System.Drawing.Point(488, 8);
            this.lblExiTit.Name = "lblExiTit";
            this.lblExiTit.Size = new System.Drawing.Size(88, 16);
            this.lblExiTit.TabIndex = 110;
            this.lblExiTit.Text = "Existencia";
            this.lblExiTit.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.ToolTip1.SetToolTip(this.lblExiTit, "Existencia actual");
            // 
            // lblExi
            // 
            this.lblExi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblExi.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblExi.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblExi.Location = new System.Drawing.Point(488, 24);
            this.lblExi.Name = "lblExi";
            this.lblExi.Size = new System.Drawing.Size(88, 20);
            this.lblExi.TabIndex = 109;
            this.lblExi.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.ToolTip1.SetToolTip(this.lblExi, "Existencia actual");
            // 
            // txtTabIva
            // 
            this.txtTabIva.ContextMenu = this.cmnuIva;
            this.txtTabIva.Location = new System.Drawing.Point(8, 24);
            this.txtTabIva.MaxLength = 1;
            this.txtTabIva.Name = "txtTabIva";
            this.txtTabIva.Size = new System.Drawing.Size(16, 20);
            this.txtTabIva.TabIndex = 0;
            this.ToolTip1.SetToolTip(this.txtTabIva, "Clic derecho para consultar tablas de iva");
            // 
            // cmnuIva
            // 
            this.cmnuIva.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuConIva,
            this.mnuAltIva});
            // 
            // mnuConIva
            // 
            this.mnuConIva.Index = 0;
            this.mnuConIva.Text = "&Consultar tablas de iva";
            // 
            // mnuAltIva
            // 
            this.mnuAltIva.Index = 1;
            this.mnuAltIva.Text = "&Alta de tablas de iva";
            // 
            // lblIva
            // 
            this.lblIva.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblIva.Location = new System.Drawing.Point(24, 24);
            this.lblIva.Name = "lblIva";
            this.lblIva.Size = new System.Drawing.Size(48, 20);
            this.lblIva.TabIndex = 41;
            this.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.ToolTip1.SetToolTip(this.lblIva, "Porcentaje de iva");
            // 
            // Label5
            // 
            this.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label5.Location = new System.Drawing.Point(8, 8);
            this.Label5.Name = "Label5";
            this.Label5.Size = new System.Drawing.Size(16, 16);
            this.Label5.TabIndex = 64;
            this.Label5.Text = "S";
            this.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.ToolTip1.SetToolTip(this.Label5, "Calcular el iva de acuerdo a la tabla asignada al insumo");
            // 
            // chkIva
            // 
            this.chkIva.Location = new System.Drawing.Point(8, 24);
            this.chkIva.Name = "chkIva";
            this.chkIva.Size = new System.Drawing.Size(16, 16);
            this.chkIva.TabIndex = 40;
            this.chkIva.TabStop = false;
            this.ToolTip1.SetToolTip(this.chkIva, "Calcular el iva de acuerdo a la tabla asignada al insumo");
            // 
            // radD
            // 
            this.radD.Location = new System.Drawing.Point(8, 28);
            this.radD.Name = "radD";
            this.radD.Size = new System.Drawing.Size(32, 16);
            this.radD.TabIndex = 5;
            this.radD.Text = "D";
            this.ToolTip1.SetToolTip(this.radD, "Dólares");
            // 
            // radP
            // 
            this.radP.Checked = true;
            this.radP.Location = new System.Drawing.Point(8, 11);
            this.radP.Name = "radP";
            this.radP.Size = new System.Drawing.Size(32, 16);
            this.radP.TabIndex = 0;
            this.radP.TabStop = true;
            this.radP.Text = "P";
            this.ToolTip1.SetToolTip(this.radP, "Pesos");
            // 
            // Label22
            // 
            this.Label22.Font = new System.Drawing.Font("Microsoft Sans Serif", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label22.ForeColor = System.Drawing.Color.Red;
            this.Label22.Image = ((System.Drawing.Image)(resources.GetObject("Label22.Image")));
            this.Label22.Location = new System.Drawing.Point(536, 472);
            this.Label22.Name = "Label22";
            this.Label22.Size = new System.Drawing.Size(144, 40);
            this.Label22.TabIndex = 140;
            this.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.ToolTip1.SetToolTip(this.Label22, "Modificar");
            // 
            // Label3
            // 
            this.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label3.Location = new System.Drawing.Point(8, 8);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(88, 16);
            this.Label3.TabIndex = 8;
            this.Label3.Text = "Fecha";
            this.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.ToolTip1.SetToolTip(this.Label3, "Fecha de concurso");
            // 
            // lblTot
            // 
            this.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblTot.Location = new System.Drawing.Point(96, 64);
            this.lblTot.Name = "lblTot";
            this.lblTot.Size = new System.Drawing.Size(80, 20);
            this.lblTot.TabIndex = 38;
            this.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.ToolTip1.SetToolTip(this.lblTot, "Total");
            // 
            // lblSub
            // 
            this.lblSub.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblSub.Location = new System.Drawing.Point(96, 16);
            this.lblSub.Name = "lblSub";
            this.lblSub.Size = new System.Drawing.Size(80, 20);
            this.lblSub.TabIndex = 36;
            this.lblSub.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.ToolTip1.SetToolTip(this.lblSub, "SubTotal");
            // 
            // lblMon
            // 
            this.lblMon.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblMon.Location = new System.Drawing.Point(40, 68);
            this.lblMon.Name = "lblMon";
            this.lblMon.Size = new System.Drawing.Size(48, 16);
            this.lblMon.TabIndex = 36;
            this.lblMon.Text = "Pesos";
            this.ToolTip1.SetToolTip(this.lblMon, "Moneda");
            // 
            // cmnuPrv
            // 
            this.cmnuPrv.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mncPrv,
            this.mnuAltPrv,
            this.MenuItem1,
            this.mnuConOrdCom,
            this.mnuModOrdCom});
            // 
            // mncPrv
            // 
            this.mncPrv.Index = 0;
            this.mncPrv.Text = "&Consultar proveedores";
            // 
            // mnuAltPrv
            // 
            this.mnuAltPrv.Index = 1;
            this.mnuAltPrv.Text = "&Alta de proveedores";
            // 
            // MenuItem1
            // 
            this.MenuItem1.Index = 2;
            this.MenuItem1.Text = "-";
            // 
            // mnuConOrdCom
            // 
            this.mnuConOrdCom.Index = 3;
            this.mnuConOrdCom.Text = "Consultar &Ordenes de Compra";
            // 
            // mnuModOrdCom
            // 
            this.mnuModOrdCom.Index = 4;
            this.mnuModOrdCom.Text = "&Modificar Ordenes de Compra";
            // 
            // cmnuAlm
            // 
            this.cmnuAlm.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuConAlm,
            this.mnuAltAlm});
            // 
            // mnuConAlm
            // 
            this.mnuConAlm.Index = 0;
            this.mnuConAlm.Text = "&Consultar almacenes";
            // 
            // mnuAltAlm
            // 
            this.mnuAltAlm.Index = 1;
            this.mnuAltAlm.Text = "&Alta de almacenes";
            // 
            // GroupBox1
            // 
            this.GroupBox1.Controls.Add(this.PictureBox1);
            this.GroupBox1.Controls.Add(this.GroupBox5);
            this.GroupBox1.Controls.Add(this.fraTipCam);
            this.GroupBox1.Controls.Add(this.fraIva);
            this.GroupBox1.Controls.Add(this.fraTabIva);
            this.GroupBox1.Controls.Add(this.fraMon);
            this.GroupBox1.Location = new System.Drawing.Point(120, 32);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Size = new System.Drawing.Size(792, 64);
            this.GroupBox1.TabIndex = 3;
            this.GroupBox1.TabStop = false;
            // 
            // PictureBox1
            // 
            this.PictureBox1.Image = ((System.Drawing.Image)(resources.GetObject("PictureBox1.Image")));
            this.PictureBox1.Location = new System.Drawing.Point(245, 16);
            this.PictureBox1.Name = "PictureBox1";
            this.PictureBox1.Size = new System.Drawing.Size(163, 36);
            this.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            this.PictureBox1.TabIndex = 108;
            this.PictureBox1.TabStop = false;
            // 
            // GroupBox5
            // 
            this.GroupBox5.Controls.Add(this.Label3);
            this.GroupBox5.Controls.Add(this.dtpFec);
            this.GroupBox5.Location = new System.Drawing.Point(8, 8);
            this.GroupBox5.Name = "GroupBox5";
            this.GroupBox5.Size = new System.Drawing.Size(104, 48);
            this.GroupBox5.TabIndex = 4;
            this.GroupBox5.TabStop = false;
            // 
            // fraTipCam
            // 
            this.fraTipCam.Controls.Add(this.Label7);
            this.fraTipCam.Controls.Add(this.txtTca);
            this.fraTipCam.Location = new System.Drawing.Point(696, 8);
            this.fraTipCam.Name = "fraTipCam";
            this.fraTipCam.Size = new System.Drawing.Size(88, 48);
            this.fraTipCam.TabIndex = 8;
            this.fraTipCam.TabStop = false;
            // 
            // Label7
            // 
            this.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label7.Location = new System.Drawing.Point(8, 8);
            this.Label7.Name = "Label7";
            this.Label7.Size = new System.Drawing.Size(72, 16);
            this.Label7.TabIndex = 6;
            this.Label7.Text = "Tipo cambio";
            this.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // fraIva
            // 
            this.fraIva.Controls.Add(this.Label5);
            this.fraIva.Controls.Add(this.chkIva);
            this.fraIva.Location = new System.Drawing.Point(568, 8);
            this.fraIva.Name = "fraIva";
            this.fraIva.Size = new System.Drawing.Size(32, 48);
            this.fraIva.TabIndex = 6;
            this.fraIva.TabStop = false;
            // 
            // fraTabIva
            // 
            this.fraTabIva.Controls.Add(this.txtTabIva);
            this.fraTabIva.Controls.Add(this.Label8);
            this.fraTabIva.Controls.Add(this.lblIva);
            this.fraTabIva.Controls.Add(this.Label15);
            this.fraTabIva.Location = new System.Drawing.Point(600, 8);
            this.fraTabIva.Name = "fraTabIva";
            this.fraTabIva.Size = new System.Drawing.Size(96, 48);
            this.fraTabIva.TabIndex = 7;
            this.fraTabIva.TabStop = false;
            // 
            // Label8
            // 
            this.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label8.Location = new System.Drawing.Point(8, 8);
            this.Label8.Name = "Label8";
            this.Label8.Size = new System.Drawing.Size(80, 16);
            this.Label8.TabIndex = 7;
            this.Label8.Text = "Tabla de iva";
            // 
            // Label15
            // 
            this.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label15.Location = new System.Drawing.Point(72, 24);
            this.Label15.Name = "Label15";
            this.Label15.Size = new System.Drawing.Size(16, 20);
            this.Label15.TabIndex = 42;
            this.Label15.Text = "%";
            this.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // fraMon
            // 
            this.fraMon.Controls.Add(this.radD);
            this.fraMon.Controls.Add(this.radP);
            this.fraMon.Location = new System.Drawing.Point(520, 8);
            this.fraMon.Name = "fraMon";
            this.fraMon.Size = new System.Drawing.Size(48, 48);
            this.fraMon.TabIndex = 5;
            this.fraMon.TabStop = false;
            // 
            // GroupBox3
            // 
            this.GroupBox3.Controls.Add(this.grdCdx);
            this.GroupBox3.Location = new System.Drawing.Point(8, 160);
            this.GroupBox3.Name = "GroupBox3";
            this.GroupBox3.Size = new System.Drawing.Size(904, 256);
            this.GroupBox3.TabIndex = 9;
            this.GroupBox3.TabStop = false;
            // 
            // GroupBox4
            // 
            this.GroupBox4.Controls.Add(this.lblTot);
            this.GroupBox4.Controls.Add(this.Label20);
            this.GroupBox4.Controls.Add(this.Label19);
            this.GroupBox4.Controls.Add(this.Label11);
            this.GroupBox4.Controls.Add(this.lblSub);
            this.GroupBox4.Controls.Add(this.lblPorIva);
            this.GroupBox4.Controls.Add(this.Label25);
            this.GroupBox4.Controls.Add(this.lblMon);
            this.GroupBox4.Controls.Add(this.txtIva);
            this.GroupBox4.Location = new System.Drawing.Point(704, 416);
            this.GroupBox4.Name = "GroupBox4";
            this.GroupBox4.Size = new System.Drawing.Size(208, 96);
            this.GroupBox4.TabIndex = 2;
            this.GroupBox4.TabStop = false;
            // 
            // Label20
            // 
            this.Label20.Location = new System.Drawing.Point(8, 68);
            this.Label20.Name = "Label20";
            this.Label20.Size = new System.Drawing.Size(32, 16);
            this.Label20.TabIndex = 7;
            this.Label20.Text = "Total";
            // 
            // Label19
            // 
            this.Label19.Location = new System.Drawing.Point(8, 44);
            this.Label19.Name = "Label19";
            this.Label19.Size = new System.Drawing.Size(24, 16);
            this.Label19.TabIndex = 6;
            this.Label19.Text = "Iva";
            // 
            // Label11
            // 
            this.Label11.Location = new System.Drawing.Point(8, 20);
            this.Label11.Name = "Label11";
            this.Label11.Size = new System.Drawing.Size(48, 16);
            this.Label11.TabIndex = 5;
            this.Label11.Text = "Subtotal";
            // 
            // Label25
            // 
            this.Label25.Location = new System.Drawing.Point(80, 40);
            this.Label25.Name = "Label25";
            this.Label25.Size = new System.Drawing.Size(16, 20);
            this.Label25.TabIndex = 39;
            this.Label25.Text = "%";
            this.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // GroupBox9
            // 
            this.GroupBox9.Controls.Add(this.lblExiTit);
            this.GroupBox9.Controls.Add(this.lblExi);
            this.GroupBox9.Controls.Add(this.txtUni);
            this.GroupBox9.Controls.Add(this.Label27);
            this.GroupBox9.Controls.Add(this.txtCan);
            this.GroupBox9.Controls.Add(this.Label9);
            this.GroupBox9.Controls.Add(this.txtIns);
            this.GroupBox9.Controls.Add(this.txtTipIns);
            this.GroupBox9.Controls.Add(this.lblIns);
            this.GroupBox9.Controls.Add(this.Label14);
            this.GroupBox9.Controls.Add(this.Label17);
            this.GroupBox9.Controls.Add(this.lblUni);
            this.GroupBox9.Controls.Add(this.Label26);
            this.GroupBox9.Location = new System.Drawing.Point(40, 112);
            this.GroupBox9.Name = "GroupBox9";
            this.GroupBox9.Size = new System.Drawing.Size(840, 48);
            this.GroupBox9.TabIndex = 1;
            this.GroupBox9.TabStop = false;
            // 
            // GroupBox2
            // 
            this.GroupBox2.Location = new System.Drawing.Point(8, 96);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.Size = new System.Drawing.Size(904, 8);
            this.GroupBox2.TabIndex = 96;
            this.GroupBox2.TabStop = false;
            // 
            // lblImporteTexto
            // 
            this.lblImporteTexto.Location = new System.Drawing.Point(56, 424);
            this.lblImporteTexto.Name = "lblImporteTexto";
            this.lblImporteTexto.Size = new System.Drawing.Size(640, 32);
            this.lblImporteTexto.TabIndex = 101;
            // 
            // GroupBox6
            // 
            this.GroupBox6.Controls.Add(this.txtFac);
            this.GroupBox6.Controls.Add(this.Label2);
            this.GroupBox6.Location = new System.Drawing.Point(24, 40);
            this.GroupBox6.Name = "GroupBox6";
            this.GroupBox6.Size = new System.Drawing.Size(80, 48);
            this.GroupBox6.TabIndex = 0;
            this.GroupBox6.TabStop = false;
            // 
            // PicLogo
            // 
            this.PicLogo.Image = ((System.Drawing.Image)(resources.GetObject("PicLogo.Image")));
            this.PicLogo.Location = new System.Drawing.Point(12, 480);
            this.PicLogo.Name = "PicLogo";
            this.PicLogo.Size = new System.Drawing.Size(96, 32);
            this.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
            this.PicLogo.TabIndex = 141;
            this.PicLogo.TabStop = false;
            // 
            // frmOrd_ManModConc
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(918, 516);
            this.Controls.Add(this.PicLogo);
            this.Controls.Add(this.Label22);
            this.Controls.Add(this.lblImporteTexto);
            this.Controls.Add(this.lblNomMes);
            this.Controls.Add(this.lblReg);
            this.Controls.Add(this.btnLimpiar);
            this.Controls.Add(this.GroupBox2);
            this.Controls.Add(this.btnGrabar);
            this.Controls.Add(this.GroupBox9);
            this.Controls.Add(this.GroupBox4);
            this.Controls.Add(this.GroupBox3);
            this.Controls.Add(this.GroupBox1);
            this.Controls.Add(this.tbaPrincipal);
            this.Controls.Add(this.btnBorrar);
            this.Controls.Add(this.GroupBox6);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmOrd_ManModConc";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Sistema Ordenes de Compra - Modificar Concursos";
            ((System.ComponentModel.ISupportInitialize)(this.ErrorProv)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grdCdx)).EndInit();
            this.GroupBox1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox1)).EndInit();
            this.GroupBox5.ResumeLayout(false);
            this.fraTipCam.ResumeLayout(false);
            this.fraTipCam.PerformLayout();
            this.fraIva.ResumeLayout(false);
            this.fraTabIva.ResumeLayout(false);
            this.fraTabIva.PerformLayout();
            this.fraMon.ResumeLayout(false);
            this.GroupBox3.ResumeLayout(false);
            this.GroupBox4.ResumeLayout(false);
            this.GroupBox4.PerformLayout();
            this.GroupBox9.ResumeLayout(false);
            this.GroupBox9.PerformLayout();
            this.GroupBox6.ResumeLayout(false);
            this.GroupBox6.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PicLogo)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

		}
	}

}
