Namespace SelraRix
Partial Class frmOrd_ManModOrdCom
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrd_ManModOrdCom))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.txtCan = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.mnuAltIns = New System.Windows.Forms.MenuItem
        Me.txtTipIns = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblUni = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtUni = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.cmbTip = New System.Windows.Forms.ComboBox
        Me.lblPrv = New System.Windows.Forms.Label
        Me.chkIva = New System.Windows.Forms.CheckBox
        Me.radD = New System.Windows.Forms.RadioButton
        Me.radP = New System.Windows.Forms.RadioButton
        Me.lblIva = New System.Windows.Forms.Label
        Me.lblPorIva = New System.Windows.Forms.Label
        Me.txtIva = New System.Windows.Forms.TextBox
        Me.txtTabIva = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.mnuAltIva = New System.Windows.Forms.MenuItem
        Me.txtFac = New ControlTextBoxString.clase_TextBoxString
        Me.cmnuCom = New System.Windows.Forms.ContextMenu
        Me.mnuConOrdCom = New System.Windows.Forms.MenuItem
        Me.txtPrv = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu
        Me.mncPrv = New System.Windows.Forms.MenuItem
        Me.mnuAltPrv = New System.Windows.Forms.MenuItem
        Me.lblDom = New System.Windows.Forms.Label
        Me.lblCiu = New System.Windows.Forms.Label
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Insu = New DataGridTextBoxColumnNoActiveCell
        Me.Descr = New DataGridTextBoxColumnNoActiveCell
        Me.Cant = New DataGridTextBoxColumnNoActiveCell
        Me.Unida = New DataGridTextBoxColumnNoActiveCell
        Me.Unita = New DataGridTextBoxColumnNoActiveCell
        Me.Exte = New DataGridTextBoxColumnNoActiveCell
        Me.Iv = New DataGridTextBoxColumnNoActiveCell
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.txtTca = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblExiTit = New System.Windows.Forms.Label
        Me.lblExi = New System.Windows.Forms.Label
        Me.chkFac = New System.Windows.Forms.CheckBox
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.lblDoc = New System.Windows.Forms.Label
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblAno = New System.Windows.Forms.Label
        Me.lblTot = New System.Windows.Forms.Label
        Me.lblSub = New System.Windows.Forms.Label
        Me.lblIns = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.btnLimpiar = New System.Windows.Forms.Button
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.txtAge = New System.Windows.Forms.TextBox
        Me.cmnuAge = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuConAge = New System.Windows.Forms.ToolStripMenuItem
        Me.txtAlm = New System.Windows.Forms.TextBox
        Me.cmnuAlmacenes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarAlmacenesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuAlm = New System.Windows.Forms.ContextMenu
        Me.mnuConAlm = New System.Windows.Forms.MenuItem
        Me.fra1 = New System.Windows.Forms.GroupBox
        Me.fraOrAgeOrd = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.fraTipCam = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.fraIva = New System.Windows.Forms.GroupBox
        Me.fraTipo = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.fraTabIva = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.fraMon = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.lblMon = New System.Windows.Forms.Label
        Me.fra2 = New System.Windows.Forms.GroupBox
        Me.lblImporteTexto = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ConsultarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ParametrosToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.StatusToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnuAge.SuspendLayout()
        Me.cmnuAlmacenes.SuspendLayout()
        Me.fra1.SuspendLayout()
        Me.fraOrAgeOrd.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraTipCam.SuspendLayout()
        Me.fraIva.SuspendLayout()
        Me.fraTipo.SuspendLayout()
        Me.fraTabIva.SuspendLayout()
        Me.fraMon.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.fra2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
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
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns, Me.mnuAltIns})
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
        Me.lblUni.ForeColor = System.Drawing.Color.DimGray
        Me.lblUni.Location = New System.Drawing.Point(664, 24)
        Me.lblUni.Name = "lblUni"
        Me.lblUni.Size = New System.Drawing.Size(80, 20)
        Me.lblUni.TabIndex = 3
        Me.lblUni.Text = "PZA"
        Me.lblUni.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblUni, "Unidad")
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
        Me.cmbTip.Items.AddRange(New Object() {"Compra", "Entrada", "Nota credito", "Factura", "Salida", "Devolución", "Traspaso", "Venta"})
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
        Me.lblPrv.ForeColor = System.Drawing.Color.DimGray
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
        Me.lblIva.Text = "16.00"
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
        Me.txtFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtFac, "Clic derecho para consultar ordenes de compra")
        '
        'cmnuCom
        '
        Me.cmnuCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConOrdCom})
        '
        'mnuConOrdCom
        '
        Me.mnuConOrdCom.Index = 0
        Me.mnuConOrdCom.Text = "&Consultar ordenes de compra"
        '
        'txtPrv
        '
        Me.txtPrv.ContextMenu = Me.cmnuPrv
        Me.txtPrv.Location = New System.Drawing.Point(104, 40)
        Me.txtPrv.MaxLength = 5
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(40, 20)
        Me.txtPrv.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Clic derecho para consultar proveedores")
        '
        'cmnuPrv
        '
        Me.cmnuPrv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mncPrv, Me.mnuAltPrv})
        '
        'mncPrv
        '
        Me.mncPrv.Index = 0
        Me.mncPrv.Text = "Consultar proveedores"
        '
        'mnuAltPrv
        '
        Me.mnuAltPrv.Index = 1
        Me.mnuAltPrv.Text = "&Alta de proveedores"
        '
        'lblDom
        '
        Me.lblDom.AutoSize = True
        Me.lblDom.ForeColor = System.Drawing.Color.DimGray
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
        Me.lblCiu.ForeColor = System.Drawing.Color.DimGray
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
        Me.grdCdx.Size = New System.Drawing.Size(888, 373)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Insu, Me.Descr, Me.Cant, Me.Unida, Me.Unita, Me.Exte, Me.Iv})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Insu
        '
        Me.Insu.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Insu.Format = ""
        Me.Insu.FormatInfo = Nothing
        Me.Insu.HeaderText = "Insumo"
        Me.Insu.MappingName = "aIns"
        Me.Insu.NullText = ""
        Me.Insu.ReadOnly = True
        Me.Insu.Width = 50
        '
        'Descr
        '
        Me.Descr.Format = ""
        Me.Descr.FormatInfo = Nothing
        Me.Descr.HeaderText = "Descripción del insumo"
        Me.Descr.MappingName = "aTxt"
        Me.Descr.NullText = ""
        Me.Descr.ReadOnly = True
        Me.Descr.Width = 418
        '
        'Cant
        '
        Me.Cant.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cant.Format = "##0.0000"
        Me.Cant.FormatInfo = Nothing
        Me.Cant.HeaderText = "Cantidad  ."
        Me.Cant.MappingName = "aCan"
        Me.Cant.NullText = ""
        Me.Cant.ReadOnly = True
        Me.Cant.Width = 105
        '
        'Unida
        '
        Me.Unida.Format = ""
        Me.Unida.FormatInfo = Nothing
        Me.Unida.HeaderText = " Unidad"
        Me.Unida.MappingName = "aUco"
        Me.Unida.NullText = ""
        Me.Unida.ReadOnly = True
        Me.Unida.Width = 64
        '
        'Unita
        '
        Me.Unita.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Unita.Format = "#,##0.0000"
        Me.Unita.FormatInfo = Nothing
        Me.Unita.HeaderText = "Unitario ."
        Me.Unita.MappingName = "aUni"
        Me.Unita.NullText = ""
        Me.Unita.ReadOnly = True
        Me.Unita.Width = 105
        '
        'Exte
        '
        Me.Exte.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Exte.Format = "#,##0.0000"
        Me.Exte.FormatInfo = Nothing
        Me.Exte.HeaderText = "Extension  ."
        Me.Exte.MappingName = "aExt"
        Me.Exte.NullText = ""
        Me.Exte.ReadOnly = True
        Me.Exte.Width = 105
        '
        'Iv
        '
        Me.Iv.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Iv.Format = ""
        Me.Iv.FormatInfo = Nothing
        Me.Iv.HeaderText = "I"
        Me.Iv.MappingName = "aTiv"
        Me.Iv.NullText = ""
        Me.Iv.ReadOnly = True
        Me.Iv.Width = 24
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(392, 672)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 99
        Me.lblNomMes.Text = "Marzo"
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'txtTca
        '
        Me.txtTca.Location = New System.Drawing.Point(5, 24)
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
        Me.lblExi.ForeColor = System.Drawing.Color.DimGray
        Me.lblExi.Location = New System.Drawing.Point(488, 24)
        Me.lblExi.Name = "lblExi"
        Me.lblExi.Size = New System.Drawing.Size(88, 20)
        Me.lblExi.TabIndex = 109
        Me.lblExi.Text = "1"
        Me.lblExi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblExi, "Existencia actual Almacen 001")
        '
        'chkFac
        '
        Me.chkFac.ForeColor = System.Drawing.Color.Red
        Me.chkFac.Location = New System.Drawing.Point(256, 16)
        Me.chkFac.Name = "chkFac"
        Me.chkFac.Size = New System.Drawing.Size(72, 16)
        Me.chkFac.TabIndex = 116
        Me.chkFac.Text = "Autorizar"
        Me.ToolTip1.SetToolTip(Me.chkFac, "Autorizar orden de compra")
        '
        'PBar1
        '
        Me.PBar1.Location = New System.Drawing.Point(8, 702)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(904, 16)
        Me.PBar1.TabIndex = 127
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'lblDoc
        '
        Me.lblDoc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDoc.Location = New System.Drawing.Point(16, 600)
        Me.lblDoc.Name = "lblDoc"
        Me.lblDoc.Size = New System.Drawing.Size(32, 16)
        Me.lblDoc.TabIndex = 141
        Me.lblDoc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblDoc, "Número de presupuestos")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(56, 600)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 16)
        Me.lblReg.TabIndex = 140
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de insumos en el presupuesto")
        '
        'lblAno
        '
        Me.lblAno.ForeColor = System.Drawing.Color.DimGray
        Me.lblAno.Location = New System.Drawing.Point(152, 16)
        Me.lblAno.Name = "lblAno"
        Me.lblAno.Size = New System.Drawing.Size(45, 20)
        Me.lblAno.TabIndex = 118
        Me.lblAno.Text = "2025"
        Me.lblAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblAno, "Año")
        '
        'lblTot
        '
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTot.Location = New System.Drawing.Point(96, 64)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(80, 20)
        Me.lblTot.TabIndex = 38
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
        Me.lblSub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblSub, "SubTotal")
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
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Red
        Me.Label22.Image = CType(resources.GetObject("Label22.Image"), System.Drawing.Image)
        Me.Label22.Location = New System.Drawing.Point(544, 656)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(144, 40)
        Me.Label22.TabIndex = 139
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label22, "Modificar")
        '
        'btnLimpiar
        '
        Me.btnLimpiar.Image = CType(resources.GetObject("btnLimpiar.Image"), System.Drawing.Image)
        Me.btnLimpiar.Location = New System.Drawing.Point(888, 186)
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(24, 24)
        Me.btnLimpiar.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.btnLimpiar, "Limpiar el registro")
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(888, 186)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar el registro")
        '
        'btnBorrar
        '
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.Location = New System.Drawing.Point(8, 186)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(24, 24)
        Me.btnBorrar.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.btnBorrar, "Borrar el registro")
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
        Me.cmnuAge.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuConAge})
        Me.cmnuAge.Name = "cmnuAge"
        Me.cmnuAge.Size = New System.Drawing.Size(170, 26)
        '
        'mnuConAge
        '
        Me.mnuConAge.Name = "mnuConAge"
        Me.mnuConAge.Size = New System.Drawing.Size(169, 22)
        Me.mnuConAge.Text = "&Consultar agentes"
        '
        'txtAlm
        '
        Me.txtAlm.ContextMenuStrip = Me.cmnuAlmacenes
        Me.txtAlm.Location = New System.Drawing.Point(104, 72)
        Me.txtAlm.Name = "txtAlm"
        Me.txtAlm.Size = New System.Drawing.Size(24, 20)
        Me.txtAlm.TabIndex = 120
        Me.ToolTip1.SetToolTip(Me.txtAlm, "Consultar almacenes")
        '
        'cmnuAlmacenes
        '
        Me.cmnuAlmacenes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarAlmacenesToolStripMenuItem})
        Me.cmnuAlmacenes.Name = "ContextMenuStrip1"
        Me.cmnuAlmacenes.Size = New System.Drawing.Size(185, 26)
        '
        'ConsultarAlmacenesToolStripMenuItem
        '
        Me.ConsultarAlmacenesToolStripMenuItem.Name = "ConsultarAlmacenesToolStripMenuItem"
        Me.ConsultarAlmacenesToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ConsultarAlmacenesToolStripMenuItem.Text = "&Consultar almacenes"
        '
        'cmnuAlm
        '
        Me.cmnuAlm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConAlm})
        '
        'mnuConAlm
        '
        Me.mnuConAlm.Index = 0
        Me.mnuConAlm.Text = "&Consultar almacenes"
        '
        'fra1
        '
        Me.fra1.Controls.Add(Me.txtAlm)
        Me.fra1.Controls.Add(Me.fraOrAgeOrd)
        Me.fra1.Controls.Add(Me.lblAno)
        Me.fra1.Controls.Add(Me.PictureBox1)
        Me.fra1.Controls.Add(Me.chkFac)
        Me.fra1.Controls.Add(Me.Label3)
        Me.fra1.Controls.Add(Me.fraTipCam)
        Me.fra1.Controls.Add(Me.fraIva)
        Me.fra1.Controls.Add(Me.fraTipo)
        Me.fra1.Controls.Add(Me.fraTabIva)
        Me.fra1.Controls.Add(Me.fraMon)
        Me.fra1.Controls.Add(Me.Label2)
        Me.fra1.Controls.Add(Me.txtFac)
        Me.fra1.Controls.Add(Me.Label16)
        Me.fra1.Controls.Add(Me.dtpFec)
        Me.fra1.Controls.Add(Me.Label4)
        Me.fra1.Controls.Add(Me.txtPrv)
        Me.fra1.Controls.Add(Me.lblPrv)
        Me.fra1.Controls.Add(Me.lblDom)
        Me.fra1.Controls.Add(Me.lblCiu)
        Me.fra1.Controls.Add(Me.Label18)
        Me.fra1.Location = New System.Drawing.Point(8, 47)
        Me.fra1.Name = "fra1"
        Me.fra1.Size = New System.Drawing.Size(904, 104)
        Me.fra1.TabIndex = 0
        Me.fra1.TabStop = False
        '
        'fraOrAgeOrd
        '
        Me.fraOrAgeOrd.Controls.Add(Me.Label10)
        Me.fraOrAgeOrd.Controls.Add(Me.txtAge)
        Me.fraOrAgeOrd.Location = New System.Drawing.Point(659, 46)
        Me.fraOrAgeOrd.Name = "fraOrAgeOrd"
        Me.fraOrAgeOrd.Size = New System.Drawing.Size(57, 48)
        Me.fraOrAgeOrd.TabIndex = 119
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
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(520, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(192, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 117
        Me.PictureBox1.TabStop = False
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
        Me.fraTipCam.Location = New System.Drawing.Point(717, 46)
        Me.fraTipCam.Name = "fraTipCam"
        Me.fraTipCam.Size = New System.Drawing.Size(81, 48)
        Me.fraTipCam.TabIndex = 69
        Me.fraTipCam.TabStop = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(5, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Tipo cambio"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraIva
        '
        Me.fraIva.Controls.Add(Me.chkIva)
        Me.fraIva.Location = New System.Drawing.Point(538, 46)
        Me.fraIva.Name = "fraIva"
        Me.fraIva.Size = New System.Drawing.Size(28, 48)
        Me.fraIva.TabIndex = 68
        Me.fraIva.TabStop = False
        '
        'fraTipo
        '
        Me.fraTipo.Controls.Add(Me.Label6)
        Me.fraTipo.Controls.Add(Me.cmbTip)
        Me.fraTipo.Location = New System.Drawing.Point(800, 45)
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
        'fraTabIva
        '
        Me.fraTabIva.Controls.Add(Me.txtTabIva)
        Me.fraTabIva.Controls.Add(Me.Label8)
        Me.fraTabIva.Controls.Add(Me.lblIva)
        Me.fraTabIva.Controls.Add(Me.Label15)
        Me.fraTabIva.Location = New System.Drawing.Point(568, 46)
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
        Me.fraMon.Location = New System.Drawing.Point(492, 46)
        Me.fraMon.Name = "fraMon"
        Me.fraMon.Size = New System.Drawing.Size(44, 48)
        Me.fraMon.TabIndex = 5
        Me.fraMon.TabStop = False
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(352, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(42, 20)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Fecha"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label18.Location = New System.Drawing.Point(152, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(336, 56)
        Me.Label18.TabIndex = 63
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 208)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(904, 389)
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
        Me.GroupBox4.Location = New System.Drawing.Point(704, 600)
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
        'lblMon
        '
        Me.lblMon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMon.Location = New System.Drawing.Point(40, 68)
        Me.lblMon.Name = "lblMon"
        Me.lblMon.Size = New System.Drawing.Size(48, 16)
        Me.lblMon.TabIndex = 36
        Me.lblMon.Text = "Pesos"
        '
        'fra2
        '
        Me.fra2.Controls.Add(Me.lblIns)
        Me.fra2.Controls.Add(Me.lblExiTit)
        Me.fra2.Controls.Add(Me.lblExi)
        Me.fra2.Controls.Add(Me.txtUni)
        Me.fra2.Controls.Add(Me.Label27)
        Me.fra2.Controls.Add(Me.txtCan)
        Me.fra2.Controls.Add(Me.Label9)
        Me.fra2.Controls.Add(Me.txtIns)
        Me.fra2.Controls.Add(Me.txtTipIns)
        Me.fra2.Controls.Add(Me.Label14)
        Me.fra2.Controls.Add(Me.Label17)
        Me.fra2.Controls.Add(Me.lblUni)
        Me.fra2.Controls.Add(Me.Label26)
        Me.fra2.Location = New System.Drawing.Point(40, 162)
        Me.fra2.Name = "fra2"
        Me.fra2.Size = New System.Drawing.Size(840, 48)
        Me.fra2.TabIndex = 1
        Me.fra2.TabStop = False
        '
        'lblImporteTexto
        '
        Me.lblImporteTexto.ForeColor = System.Drawing.Color.DimGray
        Me.lblImporteTexto.Location = New System.Drawing.Point(94, 616)
        Me.lblImporteTexto.Name = "lblImporteTexto"
        Me.lblImporteTexto.Size = New System.Drawing.Size(600, 32)
        Me.lblImporteTexto.TabIndex = 101
        Me.lblImporteTexto.Text = "CIEN PESOS 00/100"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 674)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 148
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ImprimirToolStripButton, Me.ToolStripSeparator4, Me.ConsultarToolStripButton, Me.ParametrosToolStripButton, Me.StatusToolStripButton1, Me.ToolStripSeparator5})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(918, 44)
        Me.ToolStrip1.TabIndex = 187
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
        Me.ConsultarToolStripButton.ToolTipText = "Consultar ordenes de compra"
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
        'StatusToolStripButton1
        '
        Me.StatusToolStripButton1.Image = CType(resources.GetObject("StatusToolStripButton1.Image"), System.Drawing.Image)
        Me.StatusToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StatusToolStripButton1.Name = "StatusToolStripButton1"
        Me.StatusToolStripButton1.Size = New System.Drawing.Size(43, 41)
        Me.StatusToolStripButton1.Text = "Status"
        Me.StatusToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.StatusToolStripButton1.ToolTipText = "Modificar status de ordenes de compra surtidas"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 44)
        '
        'frmOrd_ManModOrdCom
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(918, 718)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblDoc)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.lblImporteTexto)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.btnLimpiar)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.fra2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnBorrar)
        Me.Controls.Add(Me.fra1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrd_ManModOrdCom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Modificar Ordenes de Compra"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnuAge.ResumeLayout(False)
        Me.cmnuAlmacenes.ResumeLayout(False)
        Me.fra1.ResumeLayout(False)
        Me.fra1.PerformLayout()
        Me.fraOrAgeOrd.ResumeLayout(False)
        Me.fraOrAgeOrd.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraTipCam.ResumeLayout(False)
        Me.fraTipCam.PerformLayout()
        Me.fraIva.ResumeLayout(False)
        Me.fraTipo.ResumeLayout(False)
        Me.fraTabIva.ResumeLayout(False)
        Me.fraTabIva.PerformLayout()
        Me.fraMon.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.fra2.ResumeLayout(False)
        Me.fra2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
