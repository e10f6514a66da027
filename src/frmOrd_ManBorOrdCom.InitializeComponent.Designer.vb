Namespace SelraRix
Partial Class frmOrd_ManBorOrdCom
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrd_ManBorOrdCom))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblPrv = New System.Windows.Forms.Label()
        Me.chkIva = New System.Windows.Forms.CheckBox()
        Me.radD = New System.Windows.Forms.RadioButton()
        Me.radP = New System.Windows.Forms.RadioButton()
        Me.lblIva = New System.Windows.Forms.Label()
        Me.lblPorIva = New System.Windows.Forms.Label()
        Me.lblDom = New System.Windows.Forms.Label()
        Me.lblCiu = New System.Windows.Forms.Label()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Ins = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Nomb = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Cant = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Surtido = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Unid = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Unit = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Exte = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Tiva = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.txtFac = New System.Windows.Forms.Label()
        Me.txtPrv = New System.Windows.Forms.Label()
        Me.txtTabIva = New System.Windows.Forms.Label()
        Me.txtTca = New System.Windows.Forms.Label()
        Me.cmbTip = New System.Windows.Forms.Label()
        Me.dtpFec = New System.Windows.Forms.Label()
        Me.txtIva = New System.Windows.Forms.Label()
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtFactura = New System.Windows.Forms.TextBox()
        Me.chkR = New System.Windows.Forms.CheckBox()
        Me.lblConc = New System.Windows.Forms.Label()
        Me.lblDoc = New System.Windows.Forms.Label()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.cmbAut = New System.Windows.Forms.ComboBox()
        Me.cmbOrdReq = New System.Windows.Forms.ComboBox()
        Me.cmbSur = New System.Windows.Forms.ComboBox()
        Me.chkImpTod = New System.Windows.Forms.CheckBox()
        Me.grdDoc = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.Fec = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Fac = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Concurso = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Prv = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Nom = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Subt = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Ivat = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Tot = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAlm = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarOrdenesDeCompraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAge = New System.Windows.Forms.TextBox()
        Me.cmnuAge = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuConAge = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblAlm = New System.Windows.Forms.Label()
        Me.lblAge = New System.Windows.Forms.Label()
        Me.cmnuAlm = New System.Windows.Forms.ContextMenu()
        Me.mnuConAlm = New System.Windows.Forms.MenuItem()
        Me.mnuAltAlm = New System.Windows.Forms.MenuItem()
        Me.cmnuIva = New System.Windows.Forms.ContextMenu()
        Me.mnuConIva = New System.Windows.Forms.MenuItem()
        Me.mnuAltIva = New System.Windows.Forms.MenuItem()
        Me.cmnuCom = New System.Windows.Forms.ContextMenu()
        Me.mnuConCom = New System.Windows.Forms.MenuItem()
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu()
        Me.mncPrv = New System.Windows.Forms.MenuItem()
        Me.mnuAltPrv = New System.Windows.Forms.MenuItem()
        Me.cmnuIns = New System.Windows.Forms.ContextMenu()
        Me.mnuConIns = New System.Windows.Forms.MenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.lblAget = New System.Windows.Forms.Label()
        Me.lblAlmt = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblImporteTexto = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.fraMon = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblTot = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblSub = New System.Windows.Forms.Label()
        Me.lblMon = New System.Windows.Forms.Label()
        Me.picOrdCom = New System.Windows.Forms.PictureBox()
        Me.picReq = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.BorrarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CalcularToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.BorrarTodoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.cmnuAge.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraMon.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.picOrdCom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picReq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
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
        Me.imlToolBar.Images.SetKeyName(16, "")
        Me.imlToolBar.Images.SetKeyName(17, "")
        Me.imlToolBar.Images.SetKeyName(18, "COMPUTER.ico")
        Me.imlToolBar.Images.SetKeyName(19, "ATLDLG.ico")
        Me.imlToolBar.Images.SetKeyName(20, "Convert 3.ico")
        Me.imlToolBar.Images.SetKeyName(21, "ATLConsumer.ico")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'lblPrv
        '
        Me.lblPrv.AutoSize = True
        Me.lblPrv.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrv.Location = New System.Drawing.Point(128, 50)
        Me.lblPrv.Name = "lblPrv"
        Me.lblPrv.Size = New System.Drawing.Size(104, 13)
        Me.lblPrv.TabIndex = 19
        Me.lblPrv.Text = "COMERCIAL MODELO"
        Me.lblPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPrv, "Nombre del proveedor")
        '
        'chkIva
        '
        Me.chkIva.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkIva.Location = New System.Drawing.Point(560, 64)
        Me.chkIva.Name = "chkIva"
        Me.chkIva.Size = New System.Drawing.Size(16, 32)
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
        Me.lblIva.ForeColor = System.Drawing.Color.DimGray
        Me.lblIva.Location = New System.Drawing.Point(600, 80)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(48, 20)
        Me.lblIva.TabIndex = 41
        Me.lblIva.Text = "16.00"
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Porcentaje de iva")
        '
        'lblPorIva
        '
        Me.lblPorIva.Location = New System.Drawing.Point(32, 36)
        Me.lblPorIva.Name = "lblPorIva"
        Me.lblPorIva.Size = New System.Drawing.Size(48, 20)
        Me.lblPorIva.TabIndex = 38
        Me.lblPorIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPorIva, "Porcentaje de iva")
        '
        'lblDom
        '
        Me.lblDom.AutoSize = True
        Me.lblDom.ForeColor = System.Drawing.Color.DimGray
        Me.lblDom.Location = New System.Drawing.Point(128, 66)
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
        Me.lblCiu.Location = New System.Drawing.Point(128, 82)
        Me.lblCiu.Name = "lblCiu"
        Me.lblCiu.Size = New System.Drawing.Size(56, 13)
        Me.lblCiu.TabIndex = 62
        Me.lblCiu.Text = "MEXICALI"
        Me.lblCiu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCiu, "Ciudad")
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdCdx.CaptionBackColor = System.Drawing.Color.Blue
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "Insumos"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 119)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(792, 224)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Ins, Me.Nomb, Me.Cant, Me.Surtido, Me.Unid, Me.Unit, Me.Exte, Me.Tiva})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DarkOrange
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblCdxIns"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Ins
        '
        Me.Ins.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Ins.Format = ""
        Me.Ins.FormatInfo = Nothing
        Me.Ins.HeaderText = "Insumo"
        Me.Ins.MappingName = "aIns"
        Me.Ins.NullText = ""
        Me.Ins.ReadOnly = True
        Me.Ins.Width = 50
        '
        'Nomb
        '
        Me.Nomb.Format = ""
        Me.Nomb.FormatInfo = Nothing
        Me.Nomb.HeaderText = "Descripción del insumo"
        Me.Nomb.MappingName = "aTxt"
        Me.Nomb.NullText = ""
        Me.Nomb.ReadOnly = True
        Me.Nomb.Width = 238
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
        Me.Cant.Width = 95
        '
        'Surtido
        '
        Me.Surtido.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Surtido.Format = "##0.0000"
        Me.Surtido.FormatInfo = Nothing
        Me.Surtido.HeaderText = "Surtido  ."
        Me.Surtido.MappingName = "aSur"
        Me.Surtido.NullText = ""
        Me.Surtido.ReadOnly = True
        Me.Surtido.Width = 95
        '
        'Unid
        '
        Me.Unid.Format = ""
        Me.Unid.FormatInfo = Nothing
        Me.Unid.HeaderText = " Unidad"
        Me.Unid.MappingName = "aUco"
        Me.Unid.NullText = ""
        Me.Unid.ReadOnly = True
        Me.Unid.Width = 64
        '
        'Unit
        '
        Me.Unit.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Unit.Format = "#,##0.0000"
        Me.Unit.FormatInfo = Nothing
        Me.Unit.HeaderText = "Unitario  ."
        Me.Unit.MappingName = "aUni"
        Me.Unit.NullText = ""
        Me.Unit.ReadOnly = True
        Me.Unit.Width = 105
        '
        'Exte
        '
        Me.Exte.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Exte.Format = "#,##0.0000"
        Me.Exte.FormatInfo = Nothing
        Me.Exte.HeaderText = "Extensión  ."
        Me.Exte.MappingName = "aExt"
        Me.Exte.NullText = ""
        Me.Exte.ReadOnly = True
        Me.Exte.Width = 105
        '
        'Tiva
        '
        Me.Tiva.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Tiva.Format = ""
        Me.Tiva.FormatInfo = Nothing
        Me.Tiva.HeaderText = "I"
        Me.Tiva.MappingName = "aTiv"
        Me.Tiva.NullText = ""
        Me.Tiva.ReadOnly = True
        Me.Tiva.Width = 24
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(338, 365)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 99
        Me.lblNomMes.Text = "Septiembre"
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'txtFac
        '
        Me.txtFac.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFac.ForeColor = System.Drawing.Color.Blue
        Me.txtFac.Location = New System.Drawing.Point(379, 20)
        Me.txtFac.Name = "txtFac"
        Me.txtFac.Size = New System.Drawing.Size(120, 24)
        Me.txtFac.TabIndex = 66
        Me.txtFac.Text = "00000000"
        Me.txtFac.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtFac, "Factura")
        '
        'txtPrv
        '
        Me.txtPrv.ForeColor = System.Drawing.Color.DimGray
        Me.txtPrv.Location = New System.Drawing.Point(72, 48)
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(40, 20)
        Me.txtPrv.TabIndex = 67
        Me.txtPrv.Text = "0001"
        Me.txtPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Proveedor")
        '
        'txtTabIva
        '
        Me.txtTabIva.ForeColor = System.Drawing.Color.DimGray
        Me.txtTabIva.Location = New System.Drawing.Point(584, 80)
        Me.txtTabIva.Name = "txtTabIva"
        Me.txtTabIva.Size = New System.Drawing.Size(16, 20)
        Me.txtTabIva.TabIndex = 68
        Me.txtTabIva.Text = "1"
        Me.txtTabIva.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtTabIva, "Tabla de iva")
        '
        'txtTca
        '
        Me.txtTca.ForeColor = System.Drawing.Color.DimGray
        Me.txtTca.Location = New System.Drawing.Point(664, 80)
        Me.txtTca.Name = "txtTca"
        Me.txtTca.Size = New System.Drawing.Size(72, 20)
        Me.txtTca.TabIndex = 69
        Me.txtTca.Text = "20.00"
        Me.txtTca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtTca, "Tipo de cambio")
        '
        'cmbTip
        '
        Me.cmbTip.ForeColor = System.Drawing.Color.DimGray
        Me.cmbTip.Location = New System.Drawing.Point(736, 80)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(64, 20)
        Me.cmbTip.TabIndex = 70
        Me.cmbTip.Text = "Compra"
        Me.cmbTip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de movimiento: Compra, Entrada.")
        '
        'dtpFec
        '
        Me.dtpFec.ForeColor = System.Drawing.Color.DimGray
        Me.dtpFec.Location = New System.Drawing.Point(712, 32)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 73
        Me.dtpFec.Text = "28/03/2025"
        Me.dtpFec.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de vigencia. ")
        '
        'txtIva
        '
        Me.txtIva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIva.Location = New System.Drawing.Point(104, 36)
        Me.txtIva.Name = "txtIva"
        Me.txtIva.Size = New System.Drawing.Size(80, 20)
        Me.txtIva.TabIndex = 100
        Me.txtIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.txtIva, "Iva")
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(34, 9)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(64, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Búsqueda por nombre del proveedor")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(518, 15)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 16)
        Me.Label13.TabIndex = 72
        Me.Label13.Text = "Tipo"
        Me.ToolTip1.SetToolTip(Me.Label13, "Tipo: Compras / Entradas")
        Me.Label13.Visible = False
        '
        'cmbTipo
        '
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Items.AddRange(New Object() {"Compras", "Entradas", "Todo"})
        Me.cmbTipo.Location = New System.Drawing.Point(518, 31)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(72, 21)
        Me.cmbTipo.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbTipo, "Tipo: Compras / Entradas")
        Me.cmbTipo.Visible = False
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(3, 30)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(31, 20)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Folio"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label21, "Búsqueda por número de folio")
        '
        'txtFactura
        '
        Me.txtFactura.Location = New System.Drawing.Point(34, 30)
        Me.txtFactura.MaxLength = 60
        Me.txtFactura.Name = "txtFactura"
        Me.txtFactura.Size = New System.Drawing.Size(64, 20)
        Me.txtFactura.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtFactura, "Búsqueda por número de folio")
        '
        'chkR
        '
        Me.chkR.Location = New System.Drawing.Point(69, 10)
        Me.chkR.Name = "chkR"
        Me.chkR.Size = New System.Drawing.Size(39, 16)
        Me.chkR.TabIndex = 0
        Me.chkR.Text = "Ps"
        Me.ToolTip1.SetToolTip(Me.chkR, "Imprimir sólo insumos pendientes de surtir")
        '
        'lblConc
        '
        Me.lblConc.ForeColor = System.Drawing.Color.Blue
        Me.lblConc.Location = New System.Drawing.Point(656, 32)
        Me.lblConc.Name = "lblConc"
        Me.lblConc.Size = New System.Drawing.Size(56, 20)
        Me.lblConc.TabIndex = 102
        Me.lblConc.Text = "001020"
        Me.lblConc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblConc, "Concurso")
        '
        'lblDoc
        '
        Me.lblDoc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDoc.Location = New System.Drawing.Point(10, 349)
        Me.lblDoc.Name = "lblDoc"
        Me.lblDoc.Size = New System.Drawing.Size(32, 16)
        Me.lblDoc.TabIndex = 105
        Me.lblDoc.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblDoc, "Número de órdenes de compra")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(50, 349)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(32, 16)
        Me.lblReg.TabIndex = 104
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de insumos en la orden de compra")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(822, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 104
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'cmbAut
        '
        Me.cmbAut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAut.FormattingEnabled = True
        Me.cmbAut.Items.AddRange(New Object() {"Todos", "Autorizados", "No autorizados"})
        Me.cmbAut.Location = New System.Drawing.Point(6, 29)
        Me.cmbAut.Name = "cmbAut"
        Me.cmbAut.Size = New System.Drawing.Size(102, 21)
        Me.cmbAut.TabIndex = 108
        Me.ToolTip1.SetToolTip(Me.cmbAut, "Autorizados / No autorizados")
        '
        'cmbOrdReq
        '
        Me.cmbOrdReq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrdReq.FormattingEnabled = True
        Me.cmbOrdReq.Items.AddRange(New Object() {"Todos", "Ordenes compra", "Requisiciones"})
        Me.cmbOrdReq.Location = New System.Drawing.Point(6, 8)
        Me.cmbOrdReq.Name = "cmbOrdReq"
        Me.cmbOrdReq.Size = New System.Drawing.Size(102, 21)
        Me.cmbOrdReq.TabIndex = 107
        Me.ToolTip1.SetToolTip(Me.cmbOrdReq, "Ordenes de compra / Requisiciones")
        '
        'cmbSur
        '
        Me.cmbSur.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSur.FormattingEnabled = True
        Me.cmbSur.Items.AddRange(New Object() {"Todos", "Pendientes", "Surtidos"})
        Me.cmbSur.Location = New System.Drawing.Point(6, 50)
        Me.cmbSur.Name = "cmbSur"
        Me.cmbSur.Size = New System.Drawing.Size(102, 21)
        Me.cmbSur.TabIndex = 119
        Me.ToolTip1.SetToolTip(Me.cmbSur, "Pendientes / Surtidos")
        '
        'chkImpTod
        '
        Me.chkImpTod.Location = New System.Drawing.Point(6, 10)
        Me.chkImpTod.Name = "chkImpTod"
        Me.chkImpTod.Size = New System.Drawing.Size(57, 16)
        Me.chkImpTod.TabIndex = 1
        Me.chkImpTod.Text = "Todo"
        Me.ToolTip1.SetToolTip(Me.chkImpTod, "Imprimir todos los documentos")
        '
        'grdDoc
        '
        Me.grdDoc.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdDoc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdDoc.CaptionBackColor = System.Drawing.Color.Blue
        Me.grdDoc.CaptionForeColor = System.Drawing.Color.White
        Me.grdDoc.CaptionText = "Documentos"
        Me.grdDoc.CaptionVisible = False
        Me.grdDoc.DataMember = ""
        Me.grdDoc.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdDoc.Location = New System.Drawing.Point(8, 24)
        Me.grdDoc.Name = "grdDoc"
        Me.grdDoc.ReadOnly = True
        Me.grdDoc.Size = New System.Drawing.Size(568, 128)
        Me.grdDoc.TabIndex = 0
        Me.grdDoc.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.ToolTip1.SetToolTip(Me.grdDoc, "Doble clic para Autorizar.  Sólo supervisores.")
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdDoc
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fec, Me.Fac, Me.Concurso, Me.Prv, Me.Nom, Me.Subt, Me.Ivat, Me.Tot})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle2.MappingName = "tabDoc"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'Fec
        '
        Me.Fec.Format = ""
        Me.Fec.FormatInfo = Nothing
        Me.Fec.HeaderText = "Fecha"
        Me.Fec.MappingName = "aFec"
        Me.Fec.NullText = ""
        Me.Fec.ReadOnly = True
        Me.Fec.Width = 70
        '
        'Fac
        '
        Me.Fac.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Fac.Format = ""
        Me.Fac.FormatInfo = Nothing
        Me.Fac.HeaderText = " Folio"
        Me.Fac.MappingName = "aFac"
        Me.Fac.NullText = ""
        Me.Fac.ReadOnly = True
        Me.Fac.Width = 70
        '
        'Concurso
        '
        Me.Concurso.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Concurso.Format = ""
        Me.Concurso.FormatInfo = Nothing
        Me.Concurso.HeaderText = "Concurso"
        Me.Concurso.MappingName = "aConc"
        Me.Concurso.NullText = ""
        Me.Concurso.ReadOnly = True
        Me.Concurso.Width = 70
        '
        'Prv
        '
        Me.Prv.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Prv.Format = ""
        Me.Prv.FormatInfo = Nothing
        Me.Prv.HeaderText = "Clave"
        Me.Prv.MappingName = "aNum"
        Me.Prv.NullText = ""
        Me.Prv.ReadOnly = True
        Me.Prv.Width = 45
        '
        'Nom
        '
        Me.Nom.Format = ""
        Me.Nom.FormatInfo = Nothing
        Me.Nom.HeaderText = "Nombre del proveedor"
        Me.Nom.MappingName = "aNom"
        Me.Nom.NullText = ""
        Me.Nom.ReadOnly = True
        Me.Nom.Width = 338
        '
        'Subt
        '
        Me.Subt.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Subt.Format = "#,##0.00"
        Me.Subt.FormatInfo = Nothing
        Me.Subt.HeaderText = "SubTotal  ."
        Me.Subt.MappingName = "aSub"
        Me.Subt.NullText = ""
        Me.Subt.ReadOnly = True
        Me.Subt.Width = 105
        '
        'Ivat
        '
        Me.Ivat.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ivat.Format = "#,##0.00"
        Me.Ivat.FormatInfo = Nothing
        Me.Ivat.HeaderText = "Iva  ."
        Me.Ivat.MappingName = "aIva"
        Me.Ivat.NullText = ""
        Me.Ivat.ReadOnly = True
        Me.Ivat.Width = 105
        '
        'Tot
        '
        Me.Tot.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Tot.Format = "#,##0.00"
        Me.Tot.FormatInfo = Nothing
        Me.Tot.HeaderText = "Total  ."
        Me.Tot.MappingName = "aTot"
        Me.Tot.NullText = ""
        Me.Tot.ReadOnly = True
        Me.Tot.Width = 105
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(3, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 20)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Prv"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label9, "Búsqueda por nombre del proveedor")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Alm"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label1, "Búsqueda por número de almacén")
        '
        'txtAlm
        '
        Me.txtAlm.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtAlm.Location = New System.Drawing.Point(34, 51)
        Me.txtAlm.MaxLength = 60
        Me.txtAlm.Name = "txtAlm"
        Me.txtAlm.Size = New System.Drawing.Size(29, 20)
        Me.txtAlm.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtAlm, "Clic derecho para consultar almacenes")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarOrdenesDeCompraToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(231, 26)
        '
        'ConsultarOrdenesDeCompraToolStripMenuItem
        '
        Me.ConsultarOrdenesDeCompraToolStripMenuItem.Name = "ConsultarOrdenesDeCompraToolStripMenuItem"
        Me.ConsultarOrdenesDeCompraToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.ConsultarOrdenesDeCompraToolStripMenuItem.Text = "&Consultar almacenes"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Age"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.Label2, "Búsqueda por número de agente")
        '
        'txtAge
        '
        Me.txtAge.ContextMenuStrip = Me.cmnuAge
        Me.txtAge.Location = New System.Drawing.Point(34, 71)
        Me.txtAge.MaxLength = 4
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(32, 20)
        Me.txtAge.TabIndex = 5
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
        'lblAlm
        '
        Me.lblAlm.ForeColor = System.Drawing.Color.DimGray
        Me.lblAlm.Location = New System.Drawing.Point(624, 31)
        Me.lblAlm.Name = "lblAlm"
        Me.lblAlm.Size = New System.Drawing.Size(32, 20)
        Me.lblAlm.TabIndex = 120
        Me.lblAlm.Text = "001"
        Me.lblAlm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblAlm, "Almacén")
        '
        'lblAge
        '
        Me.lblAge.ForeColor = System.Drawing.Color.DimGray
        Me.lblAge.Location = New System.Drawing.Point(590, 31)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(34, 20)
        Me.lblAge.TabIndex = 122
        Me.lblAge.Text = "001"
        Me.lblAge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblAge, "Agente")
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
        'cmnuCom
        '
        Me.cmnuCom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConCom})
        '
        'mnuConCom
        '
        Me.mnuConCom.Index = 0
        Me.mnuConCom.Text = "Consultar facturas de compra"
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
        'cmnuIns
        '
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConIns})
        '
        'mnuConIns
        '
        Me.mnuConIns.Index = 0
        Me.mnuConIns.Text = "&Consultar insumos"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.PicLogo)
        Me.GroupBox1.Controls.Add(Me.lblAge)
        Me.GroupBox1.Controls.Add(Me.lblAget)
        Me.GroupBox1.Controls.Add(Me.lblAlm)
        Me.GroupBox1.Controls.Add(Me.lblAlmt)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.cmbTipo)
        Me.GroupBox1.Controls.Add(Me.lblDoc)
        Me.GroupBox1.Controls.Add(Me.lblReg)
        Me.GroupBox1.Controls.Add(Me.lblConc)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.lblImporteTexto)
        Me.GroupBox1.Controls.Add(Me.dtpFec)
        Me.GroupBox1.Controls.Add(Me.cmbTip)
        Me.GroupBox1.Controls.Add(Me.txtTca)
        Me.GroupBox1.Controls.Add(Me.txtTabIva)
        Me.GroupBox1.Controls.Add(Me.txtPrv)
        Me.GroupBox1.Controls.Add(Me.txtFac)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.lblIva)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.chkIva)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.fraMon)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblPrv)
        Me.GroupBox1.Controls.Add(Me.lblDom)
        Me.GroupBox1.Controls.Add(Me.lblCiu)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.lblNomMes)
        Me.GroupBox1.Controls.Add(Me.picOrdCom)
        Me.GroupBox1.Controls.Add(Me.picReq)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 211)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(808, 446)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 13)
        Me.Label5.TabIndex = 150
        Me.Label5.Text = "Insumos"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(10, 409)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 149
        Me.PicLogo.TabStop = False
        '
        'lblAget
        '
        Me.lblAget.Location = New System.Drawing.Point(590, 15)
        Me.lblAget.Name = "lblAget"
        Me.lblAget.Size = New System.Drawing.Size(34, 16)
        Me.lblAget.TabIndex = 121
        Me.lblAget.Text = "Age"
        Me.lblAget.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAlmt
        '
        Me.lblAlmt.Location = New System.Drawing.Point(624, 15)
        Me.lblAlmt.Name = "lblAlmt"
        Me.lblAlmt.Size = New System.Drawing.Size(32, 16)
        Me.lblAlmt.TabIndex = 119
        Me.lblAlmt.Text = "Alm"
        Me.lblAlmt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label10
        '
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(656, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 16)
        Me.Label10.TabIndex = 101
        Me.Label10.Text = "Concurso"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblImporteTexto
        '
        Me.lblImporteTexto.ForeColor = System.Drawing.Color.DimGray
        Me.lblImporteTexto.Location = New System.Drawing.Point(130, 413)
        Me.lblImporteTexto.Name = "lblImporteTexto"
        Me.lblImporteTexto.Size = New System.Drawing.Size(448, 24)
        Me.lblImporteTexto.TabIndex = 100
        Me.lblImporteTexto.Text = "CIEN PESOS 00/100"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(584, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Tabla de iva"
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.DimGray
        Me.Label15.Location = New System.Drawing.Point(648, 80)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 20)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "%"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(664, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Tipo cambio"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraMon
        '
        Me.fraMon.Controls.Add(Me.radD)
        Me.fraMon.Controls.Add(Me.radP)
        Me.fraMon.Location = New System.Drawing.Point(504, 56)
        Me.fraMon.Name = "fraMon"
        Me.fraMon.Size = New System.Drawing.Size(48, 48)
        Me.fraMon.TabIndex = 5
        Me.fraMon.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(736, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Tipo"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(712, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 16)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Fecha"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Proveedor"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label18.Location = New System.Drawing.Point(120, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(336, 56)
        Me.Label18.TabIndex = 63
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblTot)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.lblSub)
        Me.GroupBox4.Controls.Add(Me.lblPorIva)
        Me.GroupBox4.Controls.Add(Me.lblMon)
        Me.GroupBox4.Controls.Add(Me.txtIva)
        Me.GroupBox4.Location = New System.Drawing.Point(586, 349)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(216, 88)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        '
        'lblTot
        '
        Me.lblTot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTot.Location = New System.Drawing.Point(104, 56)
        Me.lblTot.Name = "lblTot"
        Me.lblTot.Size = New System.Drawing.Size(80, 20)
        Me.lblTot.TabIndex = 38
        Me.lblTot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(8, 60)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 16)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Total"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(8, 40)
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
        'lblSub
        '
        Me.lblSub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSub.Location = New System.Drawing.Point(104, 16)
        Me.lblSub.Name = "lblSub"
        Me.lblSub.Size = New System.Drawing.Size(80, 20)
        Me.lblSub.TabIndex = 36
        Me.lblSub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMon
        '
        Me.lblMon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMon.Location = New System.Drawing.Point(40, 60)
        Me.lblMon.Name = "lblMon"
        Me.lblMon.Size = New System.Drawing.Size(48, 16)
        Me.lblMon.TabIndex = 36
        Me.lblMon.Text = "Pesos"
        '
        'picOrdCom
        '
        Me.picOrdCom.Image = CType(resources.GetObject("picOrdCom.Image"), System.Drawing.Image)
        Me.picOrdCom.InitialImage = CType(resources.GetObject("picOrdCom.InitialImage"), System.Drawing.Image)
        Me.picOrdCom.Location = New System.Drawing.Point(133, 10)
        Me.picOrdCom.Name = "picOrdCom"
        Me.picOrdCom.Size = New System.Drawing.Size(240, 36)
        Me.picOrdCom.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picOrdCom.TabIndex = 109
        Me.picOrdCom.TabStop = False
        '
        'picReq
        '
        Me.picReq.Location = New System.Drawing.Point(192, 11)
        Me.picReq.Name = "picReq"
        Me.picReq.Size = New System.Drawing.Size(181, 34)
        Me.picReq.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picReq.TabIndex = 118
        Me.picReq.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.GroupBox9)
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.grdDoc)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 45)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(808, 160)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 13)
        Me.Label3.TabIndex = 76
        Me.Label3.Text = "Documentos"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.chkImpTod)
        Me.GroupBox9.Controls.Add(Me.chkR)
        Me.GroupBox9.Location = New System.Drawing.Point(686, 7)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(114, 29)
        Me.GroupBox9.TabIndex = 75
        Me.GroupBox9.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox7.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Location = New System.Drawing.Point(608, 108)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(192, 48)
        Me.GroupBox7.TabIndex = 72
        Me.GroupBox7.TabStop = False
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 16)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "De fecha"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(96, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 70
        Me.Label17.Text = "A fecha"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cmbAut)
        Me.GroupBox6.Controls.Add(Me.cmbSur)
        Me.GroupBox6.Controls.Add(Me.cmbOrdReq)
        Me.GroupBox6.Location = New System.Drawing.Point(686, 34)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(114, 74)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtAge)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.txtAlm)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.txtFactura)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.txtNombre)
        Me.GroupBox5.Location = New System.Drawing.Point(582, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(102, 100)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.ImprimirToolStripButton, Me.BorrarToolStripButton, Me.ToolStripSeparator4, Me.CalcularToolStripButton, Me.BorrarTodoToolStripButton, Me.ToolStripSeparator5})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(822, 44)
        Me.ToolStrip1.TabIndex = 188
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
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
        'BorrarToolStripButton
        '
        Me.BorrarToolStripButton.Image = CType(resources.GetObject("BorrarToolStripButton.Image"), System.Drawing.Image)
        Me.BorrarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BorrarToolStripButton.Name = "BorrarToolStripButton"
        Me.BorrarToolStripButton.Size = New System.Drawing.Size(43, 41)
        Me.BorrarToolStripButton.Text = "&Borrar"
        Me.BorrarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 44)
        '
        'CalcularToolStripButton
        '
        Me.CalcularToolStripButton.Image = CType(resources.GetObject("CalcularToolStripButton.Image"), System.Drawing.Image)
        Me.CalcularToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CalcularToolStripButton.Name = "CalcularToolStripButton"
        Me.CalcularToolStripButton.Size = New System.Drawing.Size(54, 41)
        Me.CalcularToolStripButton.Text = "&Calcular"
        Me.CalcularToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CalcularToolStripButton.ToolTipText = "Calcular documentos"
        '
        'BorrarTodoToolStripButton
        '
        Me.BorrarTodoToolStripButton.Image = CType(resources.GetObject("BorrarTodoToolStripButton.Image"), System.Drawing.Image)
        Me.BorrarTodoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BorrarTodoToolStripButton.Name = "BorrarTodoToolStripButton"
        Me.BorrarTodoToolStripButton.Size = New System.Drawing.Size(71, 41)
        Me.BorrarTodoToolStripButton.Text = "&Borrar todo"
        Me.BorrarTodoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BorrarTodoToolStripButton.ToolTipText = "Borrar todas las ordenes de compra"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 44)
        '
        'frmOrd_ManBorOrdCom
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(822, 668)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrd_ManBorOrdCom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Borrar Ordenes de Compra"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.cmnuAge.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMon.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.picOrdCom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picReq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
