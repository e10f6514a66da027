Namespace SelraRix
Partial Class frmOrd_OrdenesDeCompra
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrd_OrdenesDeCompra))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dtpFec = New System.Windows.Forms.DateTimePicker()
        Me.txtCan = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtIns = New System.Windows.Forms.TextBox()
        Me.cmnuIns = New System.Windows.Forms.ContextMenu()
        Me.mnuConIns = New System.Windows.Forms.MenuItem()
        Me.mnuAltIns = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuConAgr = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.txtTipIns = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblUni = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtUni = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cmbTip = New System.Windows.Forms.ComboBox()
        Me.lblPrv = New System.Windows.Forms.Label()
        Me.chkIva = New System.Windows.Forms.CheckBox()
        Me.radD = New System.Windows.Forms.RadioButton()
        Me.radP = New System.Windows.Forms.RadioButton()
        Me.lblIva = New System.Windows.Forms.Label()
        Me.lblPorIva = New System.Windows.Forms.Label()
        Me.txtIva = New System.Windows.Forms.TextBox()
        Me.txtTabIva = New ControlTextBoxEntero.clase_TextBoxEntero()
        Me.cmnuIva = New System.Windows.Forms.ContextMenu()
        Me.mnuConIva = New System.Windows.Forms.MenuItem()
        Me.mnuAltIva = New System.Windows.Forms.MenuItem()
        Me.txtFac = New ControlTextBoxString.clase_TextBoxString()
        Me.cmnuCom = New System.Windows.Forms.ContextMenu()
        Me.mnuConCom = New System.Windows.Forms.MenuItem()
        Me.mnuConFacRes = New System.Windows.Forms.MenuItem()
        Me.mnuConFacDet = New System.Windows.Forms.MenuItem()
        Me.mnuModFacCom = New System.Windows.Forms.MenuItem()
        Me.txtPrv = New ControlTextBoxEntero.clase_TextBoxEntero()
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu()
        Me.mncPrv = New System.Windows.Forms.MenuItem()
        Me.mnuAltPrv = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuOrdCom = New System.Windows.Forms.MenuItem()
        Me.mnuConOrdCom = New System.Windows.Forms.MenuItem()
        Me.mnuModOrdCom = New System.Windows.Forms.MenuItem()
        Me.mnuBorrar = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.lblDom = New System.Windows.Forms.Label()
        Me.lblCiu = New System.Windows.Forms.Label()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.txtTca = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAlm = New System.Windows.Forms.TextBox()
        Me.cmnuAlm = New System.Windows.Forms.ContextMenu()
        Me.mnuConAlm = New System.Windows.Forms.MenuItem()
        Me.mnuAltAlm = New System.Windows.Forms.MenuItem()
        Me.lblExiTit = New System.Windows.Forms.Label()
        Me.lblExi = New System.Windows.Forms.Label()
        Me.chkFac = New System.Windows.Forms.CheckBox()
        Me.lblTot = New System.Windows.Forms.Label()
        Me.lblSub = New System.Windows.Forms.Label()
        Me.lblMon = New System.Windows.Forms.Label()
        Me.lblIns = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmsConCli = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtIdeCli = New System.Windows.Forms.TextBox()
        Me.fraOc = New System.Windows.Forms.GroupBox()
        Me.lblOc = New System.Windows.Forms.Label()
        Me.lblTitOc = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtHoj = New System.Windows.Forms.TextBox()
        Me.FraPenFac = New System.Windows.Forms.GroupBox()
        Me.lblPre = New System.Windows.Forms.Label()
        Me.lblOcPen = New System.Windows.Forms.Label()
        Me.cmsConReq = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarRequisicionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblPrePen = New System.Windows.Forms.Label()
        Me.cmnuConPre = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarPreupuestosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblHs = New System.Windows.Forms.Label()
        Me.fraOrAgeOrd = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtAge = New System.Windows.Forms.TextBox()
        Me.cmnuAge = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuConAge = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAltAge = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.fraTipCam = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.fraIva = New System.Windows.Forms.GroupBox()
        Me.fraTabIva = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.fraMon = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.picOrdCom = New System.Windows.Forms.PictureBox()
        Me.picReq = New System.Windows.Forms.PictureBox()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.chkMinMax = New System.Windows.Forms.RadioButton()
        Me.chkMaxInv = New System.Windows.Forms.RadioButton()
        Me.btnLimpiar = New System.Windows.Forms.Button()
        Me.btnGrabar = New System.Windows.Forms.Button()
        Me.btnBorrar = New System.Windows.Forms.Button()
        Me.fraTipo = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblImporteTexto = New System.Windows.Forms.Label()
        Me.fraMax = New System.Windows.Forms.GroupBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConsultarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PdfStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.Imprimir2ToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.AuditarToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ParametrosToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CorreosToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ReenviarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ReenviarWhatsAppToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.RequisiciónToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.EliminarToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.InsO = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.DesO = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.CanO = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.UniO = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.UnitO = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.ExtO = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.IvaO = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.cmsConCli.SuspendLayout()
        Me.fraOc.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.FraPenFac.SuspendLayout()
        Me.cmsConReq.SuspendLayout()
        Me.cmnuConPre.SuspendLayout()
        Me.fraOrAgeOrd.SuspendLayout()
        Me.cmnuAge.SuspendLayout()
        Me.fraTipCam.SuspendLayout()
        Me.fraIva.SuspendLayout()
        Me.fraTabIva.SuspendLayout()
        Me.fraMon.SuspendLayout()
        CType(Me.picOrdCom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picReq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraTipo.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.fraMax.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "")
        Me.imlToolBar.Images.SetKeyName(13, "")
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "")
        Me.imlToolBar.Images.SetKeyName(16, "EMAIL1.ICO")
        Me.imlToolBar.Images.SetKeyName(17, "pdf_review.gif")
        Me.imlToolBar.Images.SetKeyName(18, "untitled.png")
        Me.imlToolBar.Images.SetKeyName(19, "thV4E1HMNM.jpg")
        Me.imlToolBar.Images.SetKeyName(20, "MAIL01A.ICO")
        Me.imlToolBar.Images.SetKeyName(21, "Refresh.gif")
        Me.imlToolBar.Images.SetKeyName(22, "Service3.png")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'dtpFec
        '
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(400, 16)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de vigencia. ")
        '
        'txtCan
        '
        Me.txtCan.Location = New System.Drawing.Point(576, 24)
        Me.txtCan.MaxLength = 12
        Me.txtCan.Name = "txtCan"
        Me.txtCan.Size = New System.Drawing.Size(88, 20)
        Me.txtCan.TabIndex = 2
        Me.txtCan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCan, "Cantidad")
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 93
        Me.Label9.Text = "Insumo"
        Me.ToolTip1.SetToolTip(Me.Label9, "Clave del insumo")
        '
        'txtIns
        '
        Me.txtIns.ContextMenu = Me.cmnuIns
        Me.txtIns.Location = New System.Drawing.Point(24, 24)
        Me.txtIns.MaxLength = 5
        Me.txtIns.Name = "txtIns"
        Me.txtIns.Size = New System.Drawing.Size(40, 20)
        Me.txtIns.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtIns, "Clic derecho para consultar insumos")
        '
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns, Me.mnuAltIns, Me.MenuItem2, Me.mnuConAgr, Me.MenuItem3, Me.MenuItem4, Me.MenuItem6})
        '
        'mnuConIns
        '
        Me.mnuConIns.Index = 0
        Me.mnuConIns.Text = "&Consultar insumos"
        '
        'mnuAltIns
        '
        Me.mnuAltIns.Index = 1
        Me.mnuAltIns.Text = "&Alta de insumos"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'mnuConAgr
        '
        Me.mnuConAgr.Index = 3
        Me.mnuConAgr.Text = "Consultar a&grupaciones"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 5
        Me.MenuItem4.Text = "Co&mentario"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 6
        Me.MenuItem6.Text = "-"
        '
        'txtTipIns
        '
        Me.txtTipIns.ContextMenu = Me.cmnuIns
        Me.txtTipIns.Location = New System.Drawing.Point(8, 24)
        Me.txtTipIns.MaxLength = 1
        Me.txtTipIns.Name = "txtTipIns"
        Me.txtTipIns.Size = New System.Drawing.Size(16, 20)
        Me.txtTipIns.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtTipIns, "Tipo de insumo. Clic derecho para consultar insumos")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(64, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(424, 16)
        Me.Label14.TabIndex = 94
        Me.Label14.Text = "Descripción del insumo"
        Me.ToolTip1.SetToolTip(Me.Label14, "Descripción del insumo")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(576, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 98
        Me.Label17.Text = "Cantidad"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label17, "Cantidad")
        '
        'lblUni
        '
        Me.lblUni.Location = New System.Drawing.Point(665, 24)
        Me.lblUni.Name = "lblUni"
        Me.lblUni.Size = New System.Drawing.Size(80, 20)
        Me.lblUni.TabIndex = 3
        Me.lblUni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblUni, "Unidad ")
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(664, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(80, 16)
        Me.Label26.TabIndex = 96
        Me.Label26.Text = "Unidad"
        Me.ToolTip1.SetToolTip(Me.Label26, "Unidad ")
        '
        'txtUni
        '
        Me.txtUni.Location = New System.Drawing.Point(744, 24)
        Me.txtUni.MaxLength = 12
        Me.txtUni.Name = "txtUni"
        Me.txtUni.Size = New System.Drawing.Size(88, 20)
        Me.txtUni.TabIndex = 3
        Me.txtUni.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtUni, "Costo unitario")
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(744, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 16)
        Me.Label27.TabIndex = 102
        Me.Label27.Text = "Unitario"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label27, "Costo unitario")
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.Items.AddRange(New Object() {"Compra", "Entrada", "Nota crédito", "Factura", "Salida", "Devolución", "TraspasoS", "TraspasoE", "Venta"})
        Me.cmbTip.Location = New System.Drawing.Point(4, 24)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(88, 21)
        Me.cmbTip.TabIndex = 60
        Me.cmbTip.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de movimiento: Compra, Entrada.")
        '
        'lblPrv
        '
        Me.lblPrv.AutoSize = True
        Me.lblPrv.Location = New System.Drawing.Point(160, 43)
        Me.lblPrv.Name = "lblPrv"
        Me.lblPrv.Size = New System.Drawing.Size(54, 13)
        Me.lblPrv.TabIndex = 19
        Me.lblPrv.Text = "NOMBRE"
        Me.lblPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPrv, "Nombre del proveedor")
        '
        'chkIva
        '
        Me.chkIva.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkIva.Location = New System.Drawing.Point(6, 11)
        Me.chkIva.Name = "chkIva"
        Me.chkIva.Size = New System.Drawing.Size(16, 29)
        Me.chkIva.TabIndex = 40
        Me.chkIva.TabStop = False
        Me.chkIva.Text = "S"
        Me.ToolTip1.SetToolTip(Me.chkIva, "Calcular el iva de acuerdo a la tabla asignada al insumo")
        '
        'radD
        '
        Me.radD.Location = New System.Drawing.Point(8, 28)
        Me.radD.Name = "radD"
        Me.radD.Size = New System.Drawing.Size(32, 16)
        Me.radD.TabIndex = 1
        Me.radD.Text = "D"
        Me.ToolTip1.SetToolTip(Me.radD, "Dólares")
        '
        'radP
        '
        Me.radP.Checked = True
        Me.radP.Location = New System.Drawing.Point(8, 11)
        Me.radP.Name = "radP"
        Me.radP.Size = New System.Drawing.Size(32, 16)
        Me.radP.TabIndex = 0
        Me.radP.TabStop = True
        Me.radP.Text = "P"
        Me.ToolTip1.SetToolTip(Me.radP, "Pesos")
        '
        'lblIva
        '
        Me.lblIva.Location = New System.Drawing.Point(20, 24)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(48, 20)
        Me.lblIva.TabIndex = 41
        Me.lblIva.Text = "16.0"
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Porcentaje de iva")
        '
        'lblPorIva
        '
        Me.lblPorIva.Location = New System.Drawing.Point(32, 40)
        Me.lblPorIva.Name = "lblPorIva"
        Me.lblPorIva.Size = New System.Drawing.Size(48, 20)
        Me.lblPorIva.TabIndex = 38
        Me.lblPorIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPorIva, "Porcentaje de iva")
        '
        'txtIva
        '
        Me.txtIva.Location = New System.Drawing.Point(96, 40)
        Me.txtIva.MaxLength = 12
        Me.txtIva.Name = "txtIva"
        Me.txtIva.Size = New System.Drawing.Size(80, 20)
        Me.txtIva.TabIndex = 0
        Me.txtIva.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtIva, "Iva")
        '
        'txtTabIva
        '
        Me.txtTabIva.ContextMenu = Me.cmnuIva
        Me.txtTabIva.Location = New System.Drawing.Point(4, 24)
        Me.txtTabIva.MaxLength = 1
        Me.txtTabIva.Name = "txtTabIva"
        Me.txtTabIva.Size = New System.Drawing.Size(16, 20)
        Me.txtTabIva.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtTabIva, "Clic derecho para consultar tablas de iva")
        '
        'cmnuIva
        '
        Me.cmnuIva.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIva, Me.mnuAltIva})
        '
        'mnuConIva
        '
        Me.mnuConIva.Index = 0
        Me.mnuConIva.Text = "&Consultar tablas de iva"
        '
        'mnuAltIva
        '
        Me.mnuAltIva.Index = 1
        Me.mnuAltIva.Text = "&Alta de tablas de iva"
        '
        'txtFac
        '
        Me.txtFac.ContextMenu = Me.cmnuCom
        Me.txtFac.Location = New System.Drawing.Point(104, 16)
        Me.txtFac.MaxLength = 12
        Me.txtFac.Name = "txtFac"
        Me.txtFac.Size = New System.Drawing.Size(48, 20)
        Me.txtFac.TabIndex = 99
        Me.txtFac.Text = "999999"
        Me.txtFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtFac, "Clic derecho para consultar ordenes de compra")
        '
        'cmnuCom
        '
        Me.cmnuCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCom, Me.mnuModFacCom})
        '
        'mnuConCom
        '
        Me.mnuConCom.Index = 0
        Me.mnuConCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConFacRes, Me.mnuConFacDet})
        Me.mnuConCom.Text = "&Consultar facturas"
        '
        'mnuConFacRes
        '
        Me.mnuConFacRes.Index = 0
        Me.mnuConFacRes.Text = "&Resúmen"
        '
        'mnuConFacDet
        '
        Me.mnuConFacDet.Index = 1
        Me.mnuConFacDet.Text = "&Detalle"
        '
        'mnuModFacCom
        '
        Me.mnuModFacCom.Index = 1
        Me.mnuModFacCom.Text = "&Modificar facturas"
        '
        'txtPrv
        '
        Me.txtPrv.ContextMenu = Me.cmnuPrv
        Me.txtPrv.Location = New System.Drawing.Point(104, 40)
        Me.txtPrv.MaxLength = 5
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(40, 20)
        Me.txtPrv.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Clic derecho para consultar proveedores.   99000 - 99999 Requisición.")
        '
        'cmnuPrv
        '
        Me.cmnuPrv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mncPrv, Me.mnuAltPrv, Me.MenuItem1, Me.mnuOrdCom, Me.MenuItem5})
        '
        'mncPrv
        '
        Me.mncPrv.Index = 0
        Me.mncPrv.Text = "&Consultar proveedores"
        '
        'mnuAltPrv
        '
        Me.mnuAltPrv.Index = 1
        Me.mnuAltPrv.Text = "&Alta de proveedores"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'mnuOrdCom
        '
        Me.mnuOrdCom.Index = 3
        Me.mnuOrdCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConOrdCom, Me.mnuModOrdCom, Me.mnuBorrar})
        Me.mnuOrdCom.Text = "&Ordenes de Compra"
        '
        'mnuConOrdCom
        '
        Me.mnuConOrdCom.Index = 0
        Me.mnuConOrdCom.Text = "&Consultar / Duplicar"
        '
        'mnuModOrdCom
        '
        Me.mnuModOrdCom.Index = 1
        Me.mnuModOrdCom.Text = "&Modificar "
        '
        'mnuBorrar
        '
        Me.mnuBorrar.Index = 2
        Me.mnuBorrar.Text = "&Borrar "
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "-"
        '
        'lblDom
        '
        Me.lblDom.AutoSize = True
        Me.lblDom.Location = New System.Drawing.Point(160, 59)
        Me.lblDom.Name = "lblDom"
        Me.lblDom.Size = New System.Drawing.Size(66, 13)
        Me.lblDom.TabIndex = 61
        Me.lblDom.Text = "DIRECCION"
        Me.lblDom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDom, "Domicilio")
        '
        'lblCiu
        '
        Me.lblCiu.AutoSize = True
        Me.lblCiu.Location = New System.Drawing.Point(160, 75)
        Me.lblCiu.Name = "lblCiu"
        Me.lblCiu.Size = New System.Drawing.Size(48, 13)
        Me.lblCiu.TabIndex = 62
        Me.lblCiu.Text = "CIUDAD"
        Me.lblCiu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCiu, "Ciudad")
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 8)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(888, 308)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.InsO, Me.DesO, Me.CanO, Me.UniO, Me.UnitO, Me.ExtO, Me.IvaO})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(16, 543)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 16)
        Me.lblReg.TabIndex = 98
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(386, 599)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 99
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'txtTca
        '
        Me.txtTca.Location = New System.Drawing.Point(4, 24)
        Me.txtTca.MaxLength = 10
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(72, 20)
        Me.txtTca.TabIndex = 70
        Me.txtTca.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTca, "Tipo de cambio")
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Orden de compra"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Orden de compra")
        '
        'txtAlm
        '
        Me.txtAlm.ContextMenu = Me.cmnuAlm
        Me.txtAlm.Location = New System.Drawing.Point(104, 72)
        Me.txtAlm.MaxLength = 3
        Me.txtAlm.Name = "txtAlm"
        Me.txtAlm.Size = New System.Drawing.Size(24, 20)
        Me.txtAlm.TabIndex = 102
        Me.txtAlm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAlm, "Clic derecho para consultar almacenes.  Para exhibir existencia.")
        '
        'cmnuAlm
        '
        Me.cmnuAlm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAlm, Me.mnuAltAlm})
        '
        'mnuConAlm
        '
        Me.mnuConAlm.Index = 0
        Me.mnuConAlm.Text = "&Consultar almacenes"
        '
        'mnuAltAlm
        '
        Me.mnuAltAlm.Index = 1
        Me.mnuAltAlm.Text = "&Alta de almacenes"
        '
        'lblExiTit
        '
        Me.lblExiTit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExiTit.Location = New System.Drawing.Point(488, 8)
        Me.lblExiTit.Name = "lblExiTit"
        Me.lblExiTit.Size = New System.Drawing.Size(88, 16)
        Me.lblExiTit.TabIndex = 110
        Me.lblExiTit.Text = "Existencia"
        Me.lblExiTit.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblExiTit, "Existencia actual")
        '
        'lblExi
        '
        Me.lblExi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExi.Location = New System.Drawing.Point(488, 24)
        Me.lblExi.Name = "lblExi"
        Me.lblExi.Size = New System.Drawing.Size(88, 20)
        Me.lblExi.TabIndex = 109
        Me.lblExi.Text = "1.00"
        Me.lblExi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblExi, "Existencia actual")
        '
        'chkFac
        '
        Me.chkFac.ForeColor = System.Drawing.Color.Red
        Me.chkFac.Location = New System.Drawing.Point(180, 16)
        Me.chkFac.Name = "chkFac"
        Me.chkFac.Size = New System.Drawing.Size(72, 16)
        Me.chkFac.TabIndex = 116
        Me.chkFac.Text = "Autorizar"
        Me.ToolTip1.SetToolTip(Me.chkFac, "Autorizar orden de compra")
        '
        'lblTot
        '
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTot.Location = New System.Drawing.Point(96, 64)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(80, 20)
        Me.lblTot.TabIndex = 38
        Me.lblTot.Text = "1.00"
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTot, "Total")
        '
        'lblSub
        '
        Me.lblSub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSub.Location = New System.Drawing.Point(96, 16)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(80, 20)
        Me.lblSub.TabIndex = 36
        Me.lblSub.Text = "1.00"
        Me.lblSub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSub, "SubTotal")
        '
        'lblMon
        '
        Me.lblMon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMon.Location = New System.Drawing.Point(40, 68)
        Me.lblMon.Name = "lblMon"
        Me.lblMon.Size = New System.Drawing.Size(48, 16)
        Me.lblMon.TabIndex = 36
        Me.lblMon.Text = "Pesos"
        Me.ToolTip1.SetToolTip(Me.lblMon, "Moneda")
        '
        'lblIns
        '
        Me.lblIns.Location = New System.Drawing.Point(64, 24)
        Me.lblIns.MaxLength = 250
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Size = New System.Drawing.Size(424, 20)
        Me.lblIns.TabIndex = 111
        Me.ToolTip1.SetToolTip(Me.lblIns, "Clic derecho para consultar pedimentos")
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Proveedor"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label4, "Proveedor.   99900 - 99999 Requisición.")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtIdeCli)
        Me.GroupBox1.Controls.Add(Me.fraOc)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.FraPenFac)
        Me.GroupBox1.Controls.Add(Me.fraOrAgeOrd)
        Me.GroupBox1.Controls.Add(Me.chkFac)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtAlm)
        Me.GroupBox1.Controls.Add(Me.fraTipCam)
        Me.GroupBox1.Controls.Add(Me.fraIva)
        Me.GroupBox1.Controls.Add(Me.fraTabIva)
        Me.GroupBox1.Controls.Add(Me.fraMon)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtFac)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.dtpFec)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtPrv)
        Me.GroupBox1.Controls.Add(Me.lblPrv)
        Me.GroupBox1.Controls.Add(Me.lblDom)
        Me.GroupBox1.Controls.Add(Me.lblCiu)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.picOrdCom)
        Me.GroupBox1.Controls.Add(Me.picReq)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(904, 106)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox1, "Clic derecho para consultar proveedores.   99000 - 99999 Requisición.")
        '
        'Label12
        '
        Me.Label12.ContextMenuStrip = Me.cmsConCli
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(261, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 20)
        Me.Label12.TabIndex = 142
        Me.Label12.Text = "Suc"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label12, "Sucursal")
        '
        'cmsConCli
        '
        Me.cmsConCli.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarClientesToolStripMenuItem})
        Me.cmsConCli.Name = "cmsConCli"
        Me.cmsConCli.Size = New System.Drawing.Size(169, 26)
        '
        'ConsultarClientesToolStripMenuItem
        '
        Me.ConsultarClientesToolStripMenuItem.Name = "ConsultarClientesToolStripMenuItem"
        Me.ConsultarClientesToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ConsultarClientesToolStripMenuItem.Text = "&Consultar clientes"
        '
        'txtIdeCli
        '
        Me.txtIdeCli.Enabled = False
        Me.txtIdeCli.Location = New System.Drawing.Point(290, 16)
        Me.txtIdeCli.MaxLength = 5
        Me.txtIdeCli.Name = "txtIdeCli"
        Me.txtIdeCli.Size = New System.Drawing.Size(43, 20)
        Me.txtIdeCli.TabIndex = 141
        Me.ToolTip1.SetToolTip(Me.txtIdeCli, "Sucursal.  Clic derecho para consultar clientes")
        '
        'fraOc
        '
        Me.fraOc.Controls.Add(Me.lblOc)
        Me.fraOc.Controls.Add(Me.lblTitOc)
        Me.fraOc.Location = New System.Drawing.Point(492, 8)
        Me.fraOc.Name = "fraOc"
        Me.fraOc.Size = New System.Drawing.Size(80, 48)
        Me.fraOc.TabIndex = 125
        Me.fraOc.TabStop = False
        Me.fraOc.Visible = False
        '
        'lblOc
        '
        Me.lblOc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOc.ForeColor = System.Drawing.Color.Red
        Me.lblOc.Location = New System.Drawing.Point(4, 24)
        Me.lblOc.Name = "lblOc"
        Me.lblOc.Size = New System.Drawing.Size(72, 20)
        Me.lblOc.TabIndex = 7
        Me.lblOc.Text = "123456"
        Me.lblOc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblOc, "Requisición")
        '
        'lblTitOc
        '
        Me.lblTitOc.Location = New System.Drawing.Point(4, 8)
        Me.lblTitOc.Name = "lblTitOc"
        Me.lblTitOc.Size = New System.Drawing.Size(72, 16)
        Me.lblTitOc.TabIndex = 6
        Me.lblTitOc.Text = "Requisición"
        Me.lblTitOc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblTitOc, "Requisición")
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.txtHoj)
        Me.GroupBox5.Location = New System.Drawing.Point(803, 55)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(71, 48)
        Me.GroupBox5.TabIndex = 140
        Me.GroupBox5.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Orden"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtHoj
        '
        Me.txtHoj.Location = New System.Drawing.Point(4, 24)
        Me.txtHoj.MaxLength = 12
        Me.txtHoj.Name = "txtHoj"
        Me.txtHoj.Size = New System.Drawing.Size(62, 20)
        Me.txtHoj.TabIndex = 127
        Me.txtHoj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtHoj, "Número de orden")
        '
        'FraPenFac
        '
        Me.FraPenFac.Controls.Add(Me.lblPre)
        Me.FraPenFac.Controls.Add(Me.lblOcPen)
        Me.FraPenFac.Controls.Add(Me.lblPrePen)
        Me.FraPenFac.Controls.Add(Me.lblHs)
        Me.FraPenFac.Location = New System.Drawing.Point(492, 8)
        Me.FraPenFac.Name = "FraPenFac"
        Me.FraPenFac.Size = New System.Drawing.Size(70, 48)
        Me.FraPenFac.TabIndex = 139
        Me.FraPenFac.TabStop = False
        Me.FraPenFac.Visible = False
        '
        'lblPre
        '
        Me.lblPre.Location = New System.Drawing.Point(35, 8)
        Me.lblPre.Name = "lblPre"
        Me.lblPre.Size = New System.Drawing.Size(32, 16)
        Me.lblPre.TabIndex = 141
        Me.lblPre.Text = "Ped"
        Me.lblPre.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblPre, "Pedidos pendientes")
        '
        'lblOcPen
        '
        Me.lblOcPen.ContextMenuStrip = Me.cmsConReq
        Me.lblOcPen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOcPen.ForeColor = System.Drawing.Color.Red
        Me.lblOcPen.Location = New System.Drawing.Point(3, 24)
        Me.lblOcPen.Name = "lblOcPen"
        Me.lblOcPen.Size = New System.Drawing.Size(32, 20)
        Me.lblOcPen.TabIndex = 8
        Me.lblOcPen.Text = "12"
        Me.lblOcPen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblOcPen, "Requisiciones pendientes")
        '
        'cmsConReq
        '
        Me.cmsConReq.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarRequisicionesToolStripMenuItem})
        Me.cmsConReq.Name = "cmsConReq"
        Me.cmsConReq.Size = New System.Drawing.Size(198, 26)
        '
        'ConsultarRequisicionesToolStripMenuItem
        '
        Me.ConsultarRequisicionesToolStripMenuItem.Name = "ConsultarRequisicionesToolStripMenuItem"
        Me.ConsultarRequisicionesToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.ConsultarRequisicionesToolStripMenuItem.Text = "&Consultar requisiciones"
        '
        'lblPrePen
        '
        Me.lblPrePen.ContextMenuStrip = Me.cmnuConPre
        Me.lblPrePen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrePen.ForeColor = System.Drawing.Color.Red
        Me.lblPrePen.Location = New System.Drawing.Point(35, 24)
        Me.lblPrePen.Name = "lblPrePen"
        Me.lblPrePen.Size = New System.Drawing.Size(32, 20)
        Me.lblPrePen.TabIndex = 140
        Me.lblPrePen.Text = "23"
        Me.lblPrePen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblPrePen, "Pedidos pendientes")
        '
        'cmnuConPre
        '
        Me.cmnuConPre.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarPreupuestosToolStripMenuItem})
        Me.cmnuConPre.Name = "cmnuConPre"
        Me.cmnuConPre.Size = New System.Drawing.Size(171, 26)
        '
        'ConsultarPreupuestosToolStripMenuItem
        '
        Me.ConsultarPreupuestosToolStripMenuItem.Name = "ConsultarPreupuestosToolStripMenuItem"
        Me.ConsultarPreupuestosToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ConsultarPreupuestosToolStripMenuItem.Text = "&Consultar pedidos"
        '
        'lblHs
        '
        Me.lblHs.Location = New System.Drawing.Point(3, 8)
        Me.lblHs.Name = "lblHs"
        Me.lblHs.Size = New System.Drawing.Size(32, 16)
        Me.lblHs.TabIndex = 9
        Me.lblHs.Text = "Re"
        Me.lblHs.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblHs, "Requisiciones pendientes")
        '
        'fraOrAgeOrd
        '
        Me.fraOrAgeOrd.Controls.Add(Me.Label10)
        Me.fraOrAgeOrd.Controls.Add(Me.txtAge)
        Me.fraOrAgeOrd.Location = New System.Drawing.Point(662, 55)
        Me.fraOrAgeOrd.Name = "fraOrAgeOrd"
        Me.fraOrAgeOrd.Size = New System.Drawing.Size(57, 48)
        Me.fraOrAgeOrd.TabIndex = 118
        Me.fraOrAgeOrd.TabStop = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(4, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(48, 16)
        Me.Label10.TabIndex = 74
        Me.Label10.Text = "Agente"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtAge
        '
        Me.txtAge.ContextMenuStrip = Me.cmnuAge
        Me.txtAge.Location = New System.Drawing.Point(4, 24)
        Me.txtAge.MaxLength = 4
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(48, 20)
        Me.txtAge.TabIndex = 1
        Me.txtAge.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtAge, "Clic derecho para consultar agentes")
        '
        'cmnuAge
        '
        Me.cmnuAge.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConAge, Me.mnuAltAge})
        Me.cmnuAge.Name = "cmnuAge"
        Me.cmnuAge.Size = New System.Drawing.Size(170, 48)
        '
        'mnuConAge
        '
        Me.mnuConAge.Name = "mnuConAge"
        Me.mnuConAge.Size = New System.Drawing.Size(169, 22)
        Me.mnuConAge.Text = "&Consultar agentes"
        '
        'mnuAltAge
        '
        Me.mnuAltAge.Name = "mnuAltAge"
        Me.mnuAltAge.Size = New System.Drawing.Size(169, 22)
        Me.mnuAltAge.Text = "&Alta de agentes"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 20)
        Me.Label3.TabIndex = 101
        Me.Label3.Text = "Almacen"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fraTipCam
        '
        Me.fraTipCam.Controls.Add(Me.Label7)
        Me.fraTipCam.Controls.Add(Me.txtTca)
        Me.fraTipCam.Location = New System.Drawing.Point(721, 55)
        Me.fraTipCam.Name = "fraTipCam"
        Me.fraTipCam.Size = New System.Drawing.Size(81, 48)
        Me.fraTipCam.TabIndex = 69
        Me.fraTipCam.TabStop = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(4, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Tipo cambio"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraIva
        '
        Me.fraIva.Controls.Add(Me.chkIva)
        Me.fraIva.Location = New System.Drawing.Point(539, 55)
        Me.fraIva.Name = "fraIva"
        Me.fraIva.Size = New System.Drawing.Size(28, 48)
        Me.fraIva.TabIndex = 68
        Me.fraIva.TabStop = False
        '
        'fraTabIva
        '
        Me.fraTabIva.Controls.Add(Me.txtTabIva)
        Me.fraTabIva.Controls.Add(Me.Label8)
        Me.fraTabIva.Controls.Add(Me.lblIva)
        Me.fraTabIva.Controls.Add(Me.Label15)
        Me.fraTabIva.Location = New System.Drawing.Point(570, 55)
        Me.fraTabIva.Name = "fraTabIva"
        Me.fraTabIva.Size = New System.Drawing.Size(89, 48)
        Me.fraTabIva.TabIndex = 66
        Me.fraTabIva.TabStop = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(4, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Tabla de iva"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(68, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 20)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "%"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fraMon
        '
        Me.fraMon.Controls.Add(Me.radD)
        Me.fraMon.Controls.Add(Me.radP)
        Me.fraMon.Location = New System.Drawing.Point(492, 55)
        Me.fraMon.Name = "fraMon"
        Me.fraMon.Size = New System.Drawing.Size(44, 48)
        Me.fraMon.TabIndex = 5
        Me.fraMon.TabStop = False
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(352, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(47, 20)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Fecha"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(152, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(336, 56)
        Me.Label18.TabIndex = 63
        '
        'picOrdCom
        '
        Me.picOrdCom.Image = CType(resources.GetObject("picOrdCom.Image"), System.Drawing.Image)
        Me.picOrdCom.InitialImage = CType(resources.GetObject("picOrdCom.InitialImage"), System.Drawing.Image)
        Me.picOrdCom.Location = New System.Drawing.Point(600, 11)
        Me.picOrdCom.Name = "picOrdCom"
        Me.picOrdCom.Size = New System.Drawing.Size(264, 40)
        Me.picOrdCom.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOrdCom.TabIndex = 103
        Me.picOrdCom.TabStop = False
        '
        'picReq
        '
        Me.picReq.Image = My.Resources.Resources.Requisicion2
        Me.picReq.Location = New System.Drawing.Point(600, 11)
        Me.picReq.Name = "picReq"
        Me.picReq.Size = New System.Drawing.Size(264, 40)
        Me.picReq.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picReq.TabIndex = 117
        Me.picReq.TabStop = False
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 633)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(918, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 105
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'chkMinMax
        '
        Me.chkMinMax.AutoSize = True
        Me.chkMinMax.Location = New System.Drawing.Point(8, 24)
        Me.chkMinMax.Name = "chkMinMax"
        Me.chkMinMax.Size = New System.Drawing.Size(117, 17)
        Me.chkMinMax.TabIndex = 1
        Me.chkMinMax.Text = "Máximos y Mínimos"
        Me.ToolTip1.SetToolTip(Me.chkMinMax, "Resurtir de acuerdo al criterio de máximos y mínimos.  Solo existencias abajo del " &
        "mínimo, resurtir al máximo.")
        '
        'chkMaxInv
        '
        Me.chkMaxInv.AutoSize = True
        Me.chkMaxInv.Checked = True
        Me.chkMaxInv.Location = New System.Drawing.Point(8, 8)
        Me.chkMaxInv.Name = "chkMaxInv"
        Me.chkMaxInv.Size = New System.Drawing.Size(110, 17)
        Me.chkMaxInv.TabIndex = 0
        Me.chkMaxInv.TabStop = True
        Me.chkMaxInv.Text = "Máximo inventario"
        Me.ToolTip1.SetToolTip(Me.chkMaxInv, "Resurtir de acuerdo al criterio de máximo inventario (Agrupación).  Resurtir hasta" &
        " el máximo.")
        '
        'btnLimpiar
        '
        Me.btnLimpiar.Image = CType(resources.GetObject("btnLimpiar.Image"), System.Drawing.Image)
        Me.btnLimpiar.Location = New System.Drawing.Point(888, 183)
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(24, 24)
        Me.btnLimpiar.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.btnLimpiar, "Limpiar el registro")
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(888, 183)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar el registro")
        '
        'btnBorrar
        '
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.Location = New System.Drawing.Point(8, 183)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(24, 24)
        Me.btnBorrar.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.btnBorrar, "Borrar el registro")
        '
        'fraTipo
        '
        Me.fraTipo.Controls.Add(Me.Label6)
        Me.fraTipo.Controls.Add(Me.cmbTip)
        Me.fraTipo.Location = New System.Drawing.Point(535, 583)
        Me.fraTipo.Name = "fraTipo"
        Me.fraTipo.Size = New System.Drawing.Size(96, 48)
        Me.fraTipo.TabIndex = 67
        Me.fraTipo.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(4, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Tipo"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 207)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(904, 322)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblTot)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.lblSub)
        Me.GroupBox4.Controls.Add(Me.lblPorIva)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.lblMon)
        Me.GroupBox4.Controls.Add(Me.txtIva)
        Me.GroupBox4.Location = New System.Drawing.Point(704, 535)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(208, 96)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 68)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 16)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Total"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 44)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(24, 16)
        Me.Label19.TabIndex = 6
        Me.Label19.Text = "Iva"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 16)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Subtotal"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(80, 40)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(16, 20)
        Me.Label25.TabIndex = 39
        Me.Label25.Text = "%"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.lblIns)
        Me.GroupBox9.Controls.Add(Me.lblExiTit)
        Me.GroupBox9.Controls.Add(Me.lblExi)
        Me.GroupBox9.Controls.Add(Me.txtUni)
        Me.GroupBox9.Controls.Add(Me.Label27)
        Me.GroupBox9.Controls.Add(Me.txtCan)
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.txtIns)
        Me.GroupBox9.Controls.Add(Me.txtTipIns)
        Me.GroupBox9.Controls.Add(Me.Label14)
        Me.GroupBox9.Controls.Add(Me.Label17)
        Me.GroupBox9.Controls.Add(Me.lblUni)
        Me.GroupBox9.Controls.Add(Me.Label26)
        Me.GroupBox9.Location = New System.Drawing.Point(40, 159)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(840, 48)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(8, 153)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(904, 8)
        Me.GroupBox2.TabIndex = 96
        Me.GroupBox2.TabStop = False
        '
        'lblImporteTexto
        '
        Me.lblImporteTexto.Location = New System.Drawing.Point(61, 543)
        Me.lblImporteTexto.Name = "lblImporteTexto"
        Me.lblImporteTexto.Size = New System.Drawing.Size(640, 32)
        Me.lblImporteTexto.TabIndex = 101
        Me.lblImporteTexto.Text = "CIEN PESOS 00/100"
        '
        'fraMax
        '
        Me.fraMax.Controls.Add(Me.chkMinMax)
        Me.fraMax.Controls.Add(Me.chkMaxInv)
        Me.fraMax.Location = New System.Drawing.Point(160, 587)
        Me.fraMax.Name = "fraMax"
        Me.fraMax.Size = New System.Drawing.Size(136, 44)
        Me.fraMax.TabIndex = 125
        Me.fraMax.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ImprimirToolStripButton, Me.ToolStripSeparator4, Me.ConsultarToolStripButton, Me.PdfStripButton1, Me.Imprimir2ToolStripButton, Me.AuditarToolStripButton1, Me.ParametrosToolStripButton, Me.CorreosToolStripButton, Me.ReenviarToolStripButton, Me.ReenviarWhatsAppToolStripButton1, Me.RequisiciónToolStripButton1, Me.EliminarToolStripButton1, Me.ToolStripSeparator5})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(918, 44)
        Me.ToolStrip1.TabIndex = 188
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir y grabar"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 44)
        '
        'ConsultarToolStripButton
        '
        Me.ConsultarToolStripButton.Image = CType(resources.GetObject("ConsultarToolStripButton.Image"), System.Drawing.Image)
        Me.ConsultarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConsultarToolStripButton.Name = "ConsultarToolStripButton"
        Me.ConsultarToolStripButton.Size = New System.Drawing.Size(62, 41)
        Me.ConsultarToolStripButton.Text = "&Consultar"
        Me.ConsultarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConsultarToolStripButton.ToolTipText = "Consultar Ordenes de Compra"
        '
        'PdfStripButton1
        '
        Me.PdfStripButton1.Image = CType(resources.GetObject("PdfStripButton1.Image"), System.Drawing.Image)
        Me.PdfStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PdfStripButton1.Name = "PdfStripButton1"
        Me.PdfStripButton1.Size = New System.Drawing.Size(62, 41)
        Me.PdfStripButton1.Text = "&Consultar"
        Me.PdfStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PdfStripButton1.ToolTipText = "Consultar Ordenes de Compra (Pdf)"
        '
        'Imprimir2ToolStripButton
        '
        Me.Imprimir2ToolStripButton.Image = CType(resources.GetObject("Imprimir2ToolStripButton.Image"), System.Drawing.Image)
        Me.Imprimir2ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Imprimir2ToolStripButton.Name = "Imprimir2ToolStripButton"
        Me.Imprimir2ToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.Imprimir2ToolStripButton.Text = "&Exhibir"
        Me.Imprimir2ToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Imprimir2ToolStripButton.ToolTipText = "Solo Imprimir - Pedido - No registrar"
        Me.Imprimir2ToolStripButton.Visible = False
        '
        'AuditarToolStripButton1
        '
        Me.AuditarToolStripButton1.Image = CType(resources.GetObject("AuditarToolStripButton1.Image"), System.Drawing.Image)
        Me.AuditarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AuditarToolStripButton1.Name = "AuditarToolStripButton1"
        Me.AuditarToolStripButton1.Size = New System.Drawing.Size(50, 41)
        Me.AuditarToolStripButton1.Text = "Auditar"
        Me.AuditarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AuditarToolStripButton1.ToolTipText = "Auditar pedidos"
        '
        'ParametrosToolStripButton
        '
        Me.ParametrosToolStripButton.Image = CType(resources.GetObject("ParametrosToolStripButton.Image"), System.Drawing.Image)
        Me.ParametrosToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ParametrosToolStripButton.Name = "ParametrosToolStripButton"
        Me.ParametrosToolStripButton.Size = New System.Drawing.Size(71, 41)
        Me.ParametrosToolStripButton.Text = "&Parámetros"
        Me.ParametrosToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'CorreosToolStripButton
        '
        Me.CorreosToolStripButton.Image = CType(resources.GetObject("CorreosToolStripButton.Image"), System.Drawing.Image)
        Me.CorreosToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CorreosToolStripButton.Name = "CorreosToolStripButton"
        Me.CorreosToolStripButton.Size = New System.Drawing.Size(62, 41)
        Me.CorreosToolStripButton.Text = "&Consultar"
        Me.CorreosToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CorreosToolStripButton.ToolTipText = "Consultar correos enviados."
        '
        'ReenviarToolStripButton
        '
        Me.ReenviarToolStripButton.Image = CType(resources.GetObject("ReenviarToolStripButton.Image"), System.Drawing.Image)
        Me.ReenviarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ReenviarToolStripButton.Name = "ReenviarToolStripButton"
        Me.ReenviarToolStripButton.Size = New System.Drawing.Size(56, 41)
        Me.ReenviarToolStripButton.Text = "&Reenviar"
        Me.ReenviarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ReenviarToolStripButton.ToolTipText = "ReEnviar Correos"
        '
        'ReenviarWhatsAppToolStripButton1
        '
        Me.ReenviarWhatsAppToolStripButton1.Image = CType(resources.GetObject("ReenviarWhatsAppToolStripButton1.Image"), System.Drawing.Image)
        Me.ReenviarWhatsAppToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ReenviarWhatsAppToolStripButton1.Name = "ReenviarWhatsAppToolStripButton1"
        Me.ReenviarWhatsAppToolStripButton1.Size = New System.Drawing.Size(56, 41)
        Me.ReenviarWhatsAppToolStripButton1.Text = "&Reenviar"
        Me.ReenviarWhatsAppToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ReenviarWhatsAppToolStripButton1.ToolTipText = "ReEnviar WhatsApp"
        '
        'RequisiciónToolStripButton1
        '
        Me.RequisiciónToolStripButton1.Image = CType(resources.GetObject("RequisiciónToolStripButton1.Image"), System.Drawing.Image)
        Me.RequisiciónToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RequisiciónToolStripButton1.Name = "RequisiciónToolStripButton1"
        Me.RequisiciónToolStripButton1.Size = New System.Drawing.Size(72, 41)
        Me.RequisiciónToolStripButton1.Text = "&Requisición"
        Me.RequisiciónToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RequisiciónToolStripButton1.ToolTipText = "Actualizar requisiciones"
        '
        'EliminarToolStripButton1
        '
        Me.EliminarToolStripButton1.Image = CType(resources.GetObject("EliminarToolStripButton1.Image"), System.Drawing.Image)
        Me.EliminarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EliminarToolStripButton1.Name = "EliminarToolStripButton1"
        Me.EliminarToolStripButton1.Size = New System.Drawing.Size(54, 41)
        Me.EliminarToolStripButton1.Text = "Eliminar"
        Me.EliminarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EliminarToolStripButton1.ToolTipText = "Eliminar insumos con cantidad cero"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 609)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 189
        Me.PicLogo.TabStop = False
        '
        'InsO
        '
        Me.InsO.Format = ""
        Me.InsO.FormatInfo = Nothing
        Me.InsO.HeaderText = "Insumo"
        Me.InsO.MappingName = "aIns"
        Me.InsO.NullText = ""
        Me.InsO.ReadOnly = True
        Me.InsO.Width = 50
        '
        'DesO
        '
        Me.DesO.Format = ""
        Me.DesO.FormatInfo = Nothing
        Me.DesO.HeaderText = "Descripción del insumo"
        Me.DesO.MappingName = "aTxt"
        Me.DesO.NullText = ""
        Me.DesO.ReadOnly = True
        Me.DesO.Width = 418
        '
        'CanO
        '
        Me.CanO.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CanO.Format = "##0.0000"
        Me.CanO.FormatInfo = Nothing
        Me.CanO.HeaderText = "Cantidad  ."
        Me.CanO.MappingName = "aCan"
        Me.CanO.NullText = ""
        Me.CanO.ReadOnly = True
        Me.CanO.Width = 105
        '
        'UniO
        '
        Me.UniO.Format = ""
        Me.UniO.FormatInfo = Nothing
        Me.UniO.HeaderText = "  Unidad"
        Me.UniO.MappingName = "aUco"
        Me.UniO.NullText = ""
        Me.UniO.ReadOnly = True
        Me.UniO.Width = 64
        '
        'UnitO
        '
        Me.UnitO.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.UnitO.Format = "#,##0.0000"
        Me.UnitO.FormatInfo = Nothing
        Me.UnitO.HeaderText = "Unitario  ."
        Me.UnitO.MappingName = "aUni"
        Me.UnitO.NullText = ""
        Me.UnitO.ReadOnly = True
        Me.UnitO.Width = 105
        '
        'ExtO
        '
        Me.ExtO.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ExtO.Format = "#,##0.0000"
        Me.ExtO.FormatInfo = Nothing
        Me.ExtO.HeaderText = "Extension  ."
        Me.ExtO.MappingName = "aExt"
        Me.ExtO.NullText = ""
        Me.ExtO.ReadOnly = True
        Me.ExtO.Width = 105
        '
        'IvaO
        '
        Me.IvaO.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.IvaO.Format = ""
        Me.IvaO.FormatInfo = Nothing
        Me.IvaO.HeaderText = "I"
        Me.IvaO.MappingName = "aTiv"
        Me.IvaO.NullText = ""
        Me.IvaO.ReadOnly = True
        Me.IvaO.Width = 24
        '
        'frmOrd_OrdenesDeCompra
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(918, 649)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.fraMax)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.lblImporteTexto)
        Me.Controls.Add(Me.btnLimpiar)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.fraTipo)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnBorrar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrd_OrdenesDeCompra"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Registrar Ordenes de Compra"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.cmsConCli.ResumeLayout(False)
        Me.fraOc.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.FraPenFac.ResumeLayout(False)
        Me.cmsConReq.ResumeLayout(False)
        Me.cmnuConPre.ResumeLayout(False)
        Me.fraOrAgeOrd.ResumeLayout(False)
        Me.fraOrAgeOrd.PerformLayout()
        Me.cmnuAge.ResumeLayout(False)
        Me.fraTipCam.ResumeLayout(False)
        Me.fraTipCam.PerformLayout()
        Me.fraIva.ResumeLayout(False)
        Me.fraTabIva.ResumeLayout(False)
        Me.fraTabIva.PerformLayout()
        Me.fraMon.ResumeLayout(False)
        CType(Me.picOrdCom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picReq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraTipo.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.fraMax.ResumeLayout(False)
        Me.fraMax.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
