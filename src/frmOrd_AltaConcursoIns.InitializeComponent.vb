Namespace SelraRix
Partial Public Class frmOrd_AltaConcursoIns
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrd_AltaConcursoIns))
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
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuConAgr = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuComent = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.txtTipIns = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblUni = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtUni = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.lblPorIva = New System.Windows.Forms.Label
        Me.txtIva = New System.Windows.Forms.TextBox
        Me.txtFac = New ControlTextBoxString.clase_TextBoxString
        Me.cmnuCom = New System.Windows.Forms.ContextMenu
        Me.mnuConCom = New System.Windows.Forms.MenuItem
        Me.mnuConFacRes = New System.Windows.Forms.MenuItem
        Me.mnuConFacDet = New System.Windows.Forms.MenuItem
        Me.mnuModFacCom = New System.Windows.Forms.MenuItem
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.lblReg = New System.Windows.Forms.Label
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.txtTca = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblExiTit = New System.Windows.Forms.Label
        Me.lblExi = New System.Windows.Forms.Label
        Me.txtTabIva = New ControlTextBoxEntero.clase_TextBoxEntero
        Me.cmnuIva = New System.Windows.Forms.ContextMenu
        Me.mnuConIva = New System.Windows.Forms.MenuItem
        Me.mnuAltIva = New System.Windows.Forms.MenuItem
        Me.lblIva = New System.Windows.Forms.Label
        Me.chkIva = New System.Windows.Forms.CheckBox
        Me.radD = New System.Windows.Forms.RadioButton
        Me.radP = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblTot = New System.Windows.Forms.Label
        Me.lblSub = New System.Windows.Forms.Label
        Me.lblMon = New System.Windows.Forms.Label
        Me.lblIns = New System.Windows.Forms.TextBox
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu
        Me.mncPrv = New System.Windows.Forms.MenuItem
        Me.mnuAltPrv = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuConOrdCom = New System.Windows.Forms.MenuItem
        Me.mnuModOrdCom = New System.Windows.Forms.MenuItem
        Me.cmnuAlm = New System.Windows.Forms.ContextMenu
        Me.mnuConAlm = New System.Windows.Forms.MenuItem
        Me.mnuAltAlm = New System.Windows.Forms.MenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.fraTipCam = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.fraIva = New System.Windows.Forms.GroupBox
        Me.fraTabIva = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.fraMon = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblImporteTexto = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ConsultarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ParametrosToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.lblModif = New System.Windows.Forms.PictureBox
        Me.btnLimpiar = New System.Windows.Forms.Button
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.InsO = New DataGridTextBoxColumnNoActiveCell
        Me.DesO = New DataGridTextBoxColumnNoActiveCell
        Me.CanO = New DataGridTextBoxColumnNoActiveCell
        Me.UniO = New DataGridTextBoxColumnNoActiveCell
        Me.UnitO = New DataGridTextBoxColumnNoActiveCell
        Me.ExtO = New DataGridTextBoxColumnNoActiveCell
        Me.IvaO = New DataGridTextBoxColumnNoActiveCell
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.fraTipCam.SuspendLayout()
        Me.fraIva.SuspendLayout()
        Me.fraTabIva.SuspendLayout()
        Me.fraMon.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblModif, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'dtpFec
        '
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(8, 24)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de concurso")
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
        Me.ToolTip1.SetToolTip(Me.Label9, "Clave del insumo ")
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
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns, Me.mnuAltIns, Me.MenuItem2, Me.mnuConAgr, Me.MenuItem4, Me.MenuItem3, Me.mnuComent, Me.MenuItem5})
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
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "Consultar &ordenes de compra"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 5
        Me.MenuItem3.Text = "-"
        '
        'mnuComent
        '
        Me.mnuComent.Index = 6
        Me.mnuComent.Text = "Co&mentario"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 7
        Me.MenuItem5.Text = "-"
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
        Me.lblUni.Text = "unidad"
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
        Me.ToolTip1.SetToolTip(Me.Label26, "Unidad")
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
        'txtFac
        '
        Me.txtFac.ContextMenu = Me.cmnuCom
        Me.txtFac.Location = New System.Drawing.Point(8, 24)
        Me.txtFac.MaxLength = 12
        Me.txtFac.Name = "txtFac"
        Me.txtFac.Size = New System.Drawing.Size(64, 20)
        Me.txtFac.TabIndex = 0
        Me.txtFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtFac, "Clic derecho para consultar concursos")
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
        Me.grdCdx.Size = New System.Drawing.Size(888, 360)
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
        Me.lblReg.Location = New System.Drawing.Point(16, 571)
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
        Me.lblNomMes.Location = New System.Drawing.Point(392, 635)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 99
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'txtTca
        '
        Me.txtTca.Location = New System.Drawing.Point(8, 24)
        Me.txtTca.MaxLength = 10
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(72, 20)
        Me.txtTca.TabIndex = 0
        Me.txtTca.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtTca, "Tipo de cambio")
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Concurso"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Concurso")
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
        Me.lblExi.Text = "1.00"
        Me.lblExi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblExi, "Existencia actual")
        '
        'txtTabIva
        '
        Me.txtTabIva.ContextMenu = Me.cmnuIva
        Me.txtTabIva.Location = New System.Drawing.Point(8, 24)
        Me.txtTabIva.MaxLength = 1
        Me.txtTabIva.Name = "txtTabIva"
        Me.txtTabIva.Size = New System.Drawing.Size(16, 20)
        Me.txtTabIva.TabIndex = 0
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
        'lblIva
        '
        Me.lblIva.ForeColor = System.Drawing.Color.DimGray
        Me.lblIva.Location = New System.Drawing.Point(24, 24)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(48, 20)
        Me.lblIva.TabIndex = 41
        Me.lblIva.Text = "16.0"
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Porcentaje de iva")
        '
        'chkIva
        '
        Me.chkIva.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkIva.Location = New System.Drawing.Point(8, 11)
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
        Me.radD.TabIndex = 5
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
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Fecha"
        Me.ToolTip1.SetToolTip(Me.Label3, "Fecha de concurso")
        '
        'lblTot
        '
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
        Me.lblIns.TabIndex = 112
        Me.ToolTip1.SetToolTip(Me.lblIns, "Clic derecho para consultar pedimentos")
        '
        'cmnuPrv
        '
        Me.cmnuPrv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mncPrv, Me.mnuAltPrv, Me.MenuItem1, Me.mnuConOrdCom, Me.mnuModOrdCom})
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
        'mnuConOrdCom
        '
        Me.mnuConOrdCom.Index = 3
        Me.mnuConOrdCom.Text = "Consultar &Ordenes de Compra"
        '
        'mnuModOrdCom
        '
        Me.mnuModOrdCom.Index = 4
        Me.mnuModOrdCom.Text = "&Modificar Ordenes de Compra"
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.fraTipCam)
        Me.GroupBox1.Controls.Add(Me.fraIva)
        Me.GroupBox1.Controls.Add(Me.fraTabIva)
        Me.GroupBox1.Controls.Add(Me.fraMon)
        Me.GroupBox1.Location = New System.Drawing.Point(122, 51)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(792, 64)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.dtpFec)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(104, 48)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        '
        'fraTipCam
        '
        Me.fraTipCam.Controls.Add(Me.Label7)
        Me.fraTipCam.Controls.Add(Me.txtTca)
        Me.fraTipCam.Location = New System.Drawing.Point(696, 8)
        Me.fraTipCam.Name = "fraTipCam"
        Me.fraTipCam.Size = New System.Drawing.Size(88, 48)
        Me.fraTipCam.TabIndex = 8
        Me.fraTipCam.TabStop = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Tipo cambio"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraIva
        '
        Me.fraIva.Controls.Add(Me.chkIva)
        Me.fraIva.Location = New System.Drawing.Point(568, 8)
        Me.fraIva.Name = "fraIva"
        Me.fraIva.Size = New System.Drawing.Size(32, 48)
        Me.fraIva.TabIndex = 6
        Me.fraIva.TabStop = False
        '
        'fraTabIva
        '
        Me.fraTabIva.Controls.Add(Me.txtTabIva)
        Me.fraTabIva.Controls.Add(Me.Label8)
        Me.fraTabIva.Controls.Add(Me.lblIva)
        Me.fraTabIva.Controls.Add(Me.Label15)
        Me.fraTabIva.Location = New System.Drawing.Point(600, 8)
        Me.fraTabIva.Name = "fraTabIva"
        Me.fraTabIva.Size = New System.Drawing.Size(96, 48)
        Me.fraTabIva.TabIndex = 7
        Me.fraTabIva.TabStop = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Tabla de iva"
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(72, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 20)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "%"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'fraMon
        '
        Me.fraMon.Controls.Add(Me.radD)
        Me.fraMon.Controls.Add(Me.radP)
        Me.fraMon.Location = New System.Drawing.Point(520, 8)
        Me.fraMon.Name = "fraMon"
        Me.fraMon.Size = New System.Drawing.Size(48, 48)
        Me.fraMon.TabIndex = 5
        Me.fraMon.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 179)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(904, 376)
        Me.GroupBox3.TabIndex = 9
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
        Me.GroupBox4.Location = New System.Drawing.Point(704, 563)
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
        Me.GroupBox9.Location = New System.Drawing.Point(42, 131)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(840, 48)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(10, 115)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(904, 8)
        Me.GroupBox2.TabIndex = 96
        Me.GroupBox2.TabStop = False
        '
        'lblImporteTexto
        '
        Me.lblImporteTexto.Location = New System.Drawing.Point(56, 571)
        Me.lblImporteTexto.Name = "lblImporteTexto"
        Me.lblImporteTexto.Size = New System.Drawing.Size(640, 32)
        Me.lblImporteTexto.TabIndex = 101
        Me.lblImporteTexto.Text = "CIEN PESOS 00/100"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtFac)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Location = New System.Drawing.Point(26, 59)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(80, 48)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ImprimirToolStripButton, Me.ToolStripSeparator1, Me.ConsultarToolStripButton, Me.ParametrosToolStripButton1, Me.ToolStripSeparator3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(918, 44)
        Me.ToolStrip1.TabIndex = 153
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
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
        'ConsultarToolStripButton
        '
        Me.ConsultarToolStripButton.Image = CType(resources.GetObject("ConsultarToolStripButton.Image"), System.Drawing.Image)
        Me.ConsultarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ConsultarToolStripButton.Name = "ConsultarToolStripButton"
        Me.ConsultarToolStripButton.Size = New System.Drawing.Size(62, 41)
        Me.ConsultarToolStripButton.Text = "&Consultar"
        Me.ConsultarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ParametrosToolStripButton1
        '
        Me.ParametrosToolStripButton1.Image = CType(resources.GetObject("ParametrosToolStripButton1.Image"), System.Drawing.Image)
        Me.ParametrosToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ParametrosToolStripButton1.Name = "ParametrosToolStripButton1"
        Me.ParametrosToolStripButton1.Size = New System.Drawing.Size(71, 41)
        Me.ParametrosToolStripButton1.Text = "&Parámetros"
        Me.ParametrosToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 637)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 152
        Me.PicLogo.TabStop = False
        '
        'lblModif
        '
        Me.lblModif.Image = CType(resources.GetObject("lblModif.Image"), System.Drawing.Image)
        Me.lblModif.Location = New System.Drawing.Point(528, 620)
        Me.lblModif.Name = "lblModif"
        Me.lblModif.Size = New System.Drawing.Size(156, 39)
        Me.lblModif.TabIndex = 122
        Me.lblModif.TabStop = False
        '
        'btnLimpiar
        '
        Me.btnLimpiar.Image = CType(resources.GetObject("btnLimpiar.Image"), System.Drawing.Image)
        Me.btnLimpiar.Location = New System.Drawing.Point(888, 136)
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(24, 24)
        Me.btnLimpiar.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.btnLimpiar, "Limpiar el registro")
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(888, 136)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar el registro")
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(276, 16)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(158, 34)
        Me.PictureBox2.TabIndex = 101
        Me.PictureBox2.TabStop = False
        '
        'btnBorrar
        '
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.Location = New System.Drawing.Point(10, 155)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(24, 24)
        Me.btnBorrar.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.btnBorrar, "Borrar el registro")
        '
        'InsO
        '
        Me.InsO.Alignment = System.Windows.Forms.HorizontalAlignment.Center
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
        'frmOrd_AltaConcursoIns
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(918, 668)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblModif)
        Me.Controls.Add(Me.lblImporteTexto)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.btnLimpiar)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnBorrar)
        Me.Controls.Add(Me.GroupBox6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrd_AltaConcursoIns"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Alta de Concursos"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.fraTipCam.ResumeLayout(False)
        Me.fraTipCam.PerformLayout()
        Me.fraIva.ResumeLayout(False)
        Me.fraTabIva.ResumeLayout(False)
        Me.fraTabIva.PerformLayout()
        Me.fraMon.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblModif, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
