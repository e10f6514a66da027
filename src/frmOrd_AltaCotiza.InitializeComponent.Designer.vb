Namespace SelraRix
Partial Class frmOrd_AltaCotiza
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrd_AltaCotiza))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.btnBorrar = New System.Windows.Forms.Button
        Me.txtCan = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuCarConc = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.txtTipIns = New System.Windows.Forms.TextBox
        Me.lblIns = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblUni = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtUni = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.lblPorIva = New System.Windows.Forms.Label
        Me.txtIva = New System.Windows.Forms.TextBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.InsO = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.DesO = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.CanO = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.UniO = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.UnitO = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.ExtO = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.IvaO = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.btnLimpiar = New System.Windows.Forms.Button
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
        Me.txtPrv = New System.Windows.Forms.TextBox
        Me.cmnuPrv = New System.Windows.Forms.ContextMenu
        Me.mnUPrv = New System.Windows.Forms.MenuItem
        Me.lblPrv = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.dtpFecCot = New System.Windows.Forms.DateTimePicker
        Me.Label13 = New System.Windows.Forms.Label
        Me.dtpFecEnt = New System.Windows.Forms.DateTimePicker
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtConc = New System.Windows.Forms.TextBox
        Me.cmnuConc = New System.Windows.Forms.ContextMenu
        Me.mnuConConc = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuAltConc = New System.Windows.Forms.MenuItem
        Me.mnuAltPrvConc = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuConCot = New System.Windows.Forms.MenuItem
        Me.txtCot = New System.Windows.Forms.TextBox
        Me.txtDias = New System.Windows.Forms.TextBox
        Me.chkConf = New System.Windows.Forms.CheckBox
        Me.lblTot = New System.Windows.Forms.Label
        Me.lblSub = New System.Windows.Forms.Label
        Me.lblMon = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmnuCom = New System.Windows.Forms.ContextMenu
        Me.mnuConCom = New System.Windows.Forms.MenuItem
        Me.mnuConFacRes = New System.Windows.Forms.MenuItem
        Me.mnuConFacDet = New System.Windows.Forms.MenuItem
        Me.mnuModFacCom = New System.Windows.Forms.MenuItem
        Me.cmnuAlm = New System.Windows.Forms.ContextMenu
        Me.mnuConAlm = New System.Windows.Forms.MenuItem
        Me.mnuAltAlm = New System.Windows.Forms.MenuItem
        Me.fraPrm = New System.Windows.Forms.GroupBox
        Me.fraTipCam = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.fraIva = New System.Windows.Forms.GroupBox
        Me.fraTabIva = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.fraMon = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.fraTot = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.fraIns = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblImporteTexto = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.fraPrv = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ProveedorToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ParametrosToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ImprimirTodasToolStripButton1 = New System.Windows.Forms.ToolStripButton
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraPrm.SuspendLayout()
        Me.fraTipCam.SuspendLayout()
        Me.fraIva.SuspendLayout()
        Me.fraTabIva.SuspendLayout()
        Me.fraMon.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.fraTot.SuspendLayout()
        Me.fraIns.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.fraPrv.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'dtpFec
        '
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(72, 24)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de concurso")
        '
        'btnBorrar
        '
        Me.btnBorrar.Image = CType(resources.GetObject("btnBorrar.Image"), System.Drawing.Image)
        Me.btnBorrar.Location = New System.Drawing.Point(7, 208)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(24, 24)
        Me.btnBorrar.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.btnBorrar, "Borrar el registro")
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
        Me.cmnuIns.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCarConc, Me.MenuItem3})
        '
        'mnuCarConc
        '
        Me.mnuCarConc.Index = 0
        Me.mnuCarConc.Text = "&Cargar concurso"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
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
        'lblIns
        '
        Me.lblIns.ForeColor = System.Drawing.Color.DimGray
        Me.lblIns.Location = New System.Drawing.Point(64, 24)
        Me.lblIns.Name = "lblIns"
        Me.lblIns.Size = New System.Drawing.Size(424, 20)
        Me.lblIns.TabIndex = 2
        Me.lblIns.Text = "insumo"
        Me.lblIns.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblIns, "Descripción del insumo")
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
        Me.lblUni.Text = "unid"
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
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(887, 208)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(24, 24)
        Me.btnGrabar.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar el registro")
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
        Me.grdCdx.Size = New System.Drawing.Size(888, 313)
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
        Me.ExtO.HeaderText = "Extensión  ."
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
        'btnLimpiar
        '
        Me.btnLimpiar.Image = CType(resources.GetObject("btnLimpiar.Image"), System.Drawing.Image)
        Me.btnLimpiar.Location = New System.Drawing.Point(887, 208)
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(24, 24)
        Me.btnLimpiar.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.btnLimpiar, "Limpiar el registro")
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(17, 568)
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
        Me.lblNomMes.Location = New System.Drawing.Point(368, 624)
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
        Me.chkIva.TabIndex = 0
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
        Me.Label3.Location = New System.Drawing.Point(72, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Fecha"
        Me.ToolTip1.SetToolTip(Me.Label3, "Fecha de concurso")
        '
        'txtPrv
        '
        Me.txtPrv.ContextMenu = Me.cmnuPrv
        Me.txtPrv.Location = New System.Drawing.Point(8, 24)
        Me.txtPrv.MaxLength = 5
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(40, 20)
        Me.txtPrv.TabIndex = 0
        Me.txtPrv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Clic derecho para consultar proveedores")
        '
        'cmnuPrv
        '
        Me.cmnuPrv.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnUPrv})
        '
        'mnUPrv
        '
        Me.mnUPrv.Index = 0
        Me.mnUPrv.Text = "&Consultar proveedores"
        '
        'lblPrv
        '
        Me.lblPrv.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrv.Location = New System.Drawing.Point(48, 24)
        Me.lblPrv.Name = "lblPrv"
        Me.lblPrv.Size = New System.Drawing.Size(432, 20)
        Me.lblPrv.TabIndex = 137
        Me.lblPrv.Text = "proveedor"
        Me.lblPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPrv, "Nombre del proveedor")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(560, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 142
        Me.Label12.Text = "Fecha"
        Me.ToolTip1.SetToolTip(Me.Label12, "Fecha de cotización")
        '
        'dtpFecCot
        '
        Me.dtpFecCot.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecCot.Location = New System.Drawing.Point(560, 24)
        Me.dtpFecCot.Name = "dtpFecCot"
        Me.dtpFecCot.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecCot.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpFecCot, "Fecha de cotización")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(656, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 16)
        Me.Label13.TabIndex = 144
        Me.Label13.Text = "Entrega"
        Me.ToolTip1.SetToolTip(Me.Label13, "Fecha de entrega")
        '
        'dtpFecEnt
        '
        Me.dtpFecEnt.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecEnt.Location = New System.Drawing.Point(656, 24)
        Me.dtpFecEnt.Name = "dtpFecEnt"
        Me.dtpFecEnt.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecEnt.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.dtpFecEnt, "Fecha de entrega")
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(752, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(32, 16)
        Me.Label16.TabIndex = 146
        Me.Label16.Text = "Dias"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label16, "Días de crédito")
        '
        'txtConc
        '
        Me.txtConc.ContextMenu = Me.cmnuConc
        Me.txtConc.Location = New System.Drawing.Point(8, 24)
        Me.txtConc.MaxLength = 6
        Me.txtConc.Name = "txtConc"
        Me.txtConc.Size = New System.Drawing.Size(64, 20)
        Me.txtConc.TabIndex = 0
        Me.txtConc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtConc, "Clic derecho para consultar concursos")
        '
        'cmnuConc
        '
        Me.cmnuConc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConConc, Me.MenuItem1, Me.mnuAltConc, Me.mnuAltPrvConc, Me.MenuItem4, Me.mnuConCot})
        '
        'mnuConConc
        '
        Me.mnuConConc.Index = 0
        Me.mnuConConc.Text = "&Consultar concursos"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'mnuAltConc
        '
        Me.mnuAltConc.Index = 2
        Me.mnuAltConc.Text = "&Alta de concursos"
        '
        'mnuAltPrvConc
        '
        Me.mnuAltPrvConc.Index = 3
        Me.mnuAltPrvConc.Text = "Alta de &proveedores en concurso"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "-"
        '
        'mnuConCot
        '
        Me.mnuConCot.Index = 5
        Me.mnuConCot.Text = "Consultar &cotizaciones"
        '
        'txtCot
        '
        Me.txtCot.Location = New System.Drawing.Point(488, 24)
        Me.txtCot.MaxLength = 10
        Me.txtCot.Name = "txtCot"
        Me.txtCot.Size = New System.Drawing.Size(72, 20)
        Me.txtCot.TabIndex = 1
        Me.txtCot.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtCot, "Cotización")
        '
        'txtDias
        '
        Me.txtDias.Location = New System.Drawing.Point(752, 24)
        Me.txtDias.MaxLength = 2
        Me.txtDias.Name = "txtDias"
        Me.txtDias.Size = New System.Drawing.Size(32, 20)
        Me.txtDias.TabIndex = 4
        Me.txtDias.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtDias, "Días de crédito")
        '
        'chkConf
        '
        Me.chkConf.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkConf.Location = New System.Drawing.Point(793, 8)
        Me.chkConf.Name = "chkConf"
        Me.chkConf.Size = New System.Drawing.Size(16, 32)
        Me.chkConf.TabIndex = 5
        Me.chkConf.Text = "C"
        Me.ToolTip1.SetToolTip(Me.chkConf, "Confirmado")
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
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(488, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 16)
        Me.Label10.TabIndex = 140
        Me.Label10.Text = "Cotización"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label10, "Cotización")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(48, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(432, 16)
        Me.Label6.TabIndex = 138
        Me.Label6.Text = "Nombre del proveedor"
        Me.ToolTip1.SetToolTip(Me.Label6, "Nombre del proveedor")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Prov"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label4, "Clave del proveedor")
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
        'fraPrm
        '
        Me.fraPrm.Controls.Add(Me.fraTipCam)
        Me.fraPrm.Controls.Add(Me.fraIva)
        Me.fraPrm.Controls.Add(Me.fraTabIva)
        Me.fraPrm.Controls.Add(Me.fraMon)
        Me.fraPrm.Location = New System.Drawing.Point(631, 56)
        Me.fraPrm.Name = "fraPrm"
        Me.fraPrm.Size = New System.Drawing.Size(280, 64)
        Me.fraPrm.TabIndex = 3
        Me.fraPrm.TabStop = False
        '
        'fraTipCam
        '
        Me.fraTipCam.Controls.Add(Me.Label7)
        Me.fraTipCam.Controls.Add(Me.txtTca)
        Me.fraTipCam.Location = New System.Drawing.Point(184, 8)
        Me.fraTipCam.Name = "fraTipCam"
        Me.fraTipCam.Size = New System.Drawing.Size(88, 48)
        Me.fraTipCam.TabIndex = 7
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
        Me.fraIva.Location = New System.Drawing.Point(56, 8)
        Me.fraIva.Name = "fraIva"
        Me.fraIva.Size = New System.Drawing.Size(32, 48)
        Me.fraIva.TabIndex = 5
        Me.fraIva.TabStop = False
        '
        'fraTabIva
        '
        Me.fraTabIva.Controls.Add(Me.txtTabIva)
        Me.fraTabIva.Controls.Add(Me.Label8)
        Me.fraTabIva.Controls.Add(Me.lblIva)
        Me.fraTabIva.Controls.Add(Me.Label15)
        Me.fraTabIva.Location = New System.Drawing.Point(88, 8)
        Me.fraTabIva.Name = "fraTabIva"
        Me.fraTabIva.Size = New System.Drawing.Size(96, 48)
        Me.fraTabIva.TabIndex = 6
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
        Me.Label15.Location = New System.Drawing.Point(72, 24)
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
        Me.fraMon.Location = New System.Drawing.Point(8, 8)
        Me.fraMon.Name = "fraMon"
        Me.fraMon.Size = New System.Drawing.Size(48, 48)
        Me.fraMon.TabIndex = 4
        Me.fraMon.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdCdx)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 232)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(904, 330)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        '
        'fraTot
        '
        Me.fraTot.Controls.Add(Me.lblTot)
        Me.fraTot.Controls.Add(Me.Label20)
        Me.fraTot.Controls.Add(Me.Label19)
        Me.fraTot.Controls.Add(Me.Label11)
        Me.fraTot.Controls.Add(Me.lblSub)
        Me.fraTot.Controls.Add(Me.lblPorIva)
        Me.fraTot.Controls.Add(Me.Label25)
        Me.fraTot.Controls.Add(Me.lblMon)
        Me.fraTot.Controls.Add(Me.txtIva)
        Me.fraTot.Location = New System.Drawing.Point(704, 560)
        Me.fraTot.Name = "fraTot"
        Me.fraTot.Size = New System.Drawing.Size(208, 96)
        Me.fraTot.TabIndex = 8
        Me.fraTot.TabStop = False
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
        'fraIns
        '
        Me.fraIns.Controls.Add(Me.lblExiTit)
        Me.fraIns.Controls.Add(Me.lblExi)
        Me.fraIns.Controls.Add(Me.txtUni)
        Me.fraIns.Controls.Add(Me.Label27)
        Me.fraIns.Controls.Add(Me.txtCan)
        Me.fraIns.Controls.Add(Me.Label9)
        Me.fraIns.Controls.Add(Me.txtIns)
        Me.fraIns.Controls.Add(Me.txtTipIns)
        Me.fraIns.Controls.Add(Me.lblIns)
        Me.fraIns.Controls.Add(Me.Label14)
        Me.fraIns.Controls.Add(Me.Label17)
        Me.fraIns.Controls.Add(Me.lblUni)
        Me.fraIns.Controls.Add(Me.Label26)
        Me.fraIns.Location = New System.Drawing.Point(39, 184)
        Me.fraIns.Name = "fraIns"
        Me.fraIns.Size = New System.Drawing.Size(840, 48)
        Me.fraIns.TabIndex = 2
        Me.fraIns.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(7, 176)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(904, 8)
        Me.GroupBox2.TabIndex = 96
        Me.GroupBox2.TabStop = False
        '
        'lblImporteTexto
        '
        Me.lblImporteTexto.Location = New System.Drawing.Point(56, 568)
        Me.lblImporteTexto.Name = "lblImporteTexto"
        Me.lblImporteTexto.Size = New System.Drawing.Size(640, 32)
        Me.lblImporteTexto.TabIndex = 101
        Me.lblImporteTexto.Text = "CIEN PESOS 00/100"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtConc)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.dtpFec)
        Me.GroupBox6.Location = New System.Drawing.Point(23, 56)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(168, 48)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        '
        'fraPrv
        '
        Me.fraPrv.Controls.Add(Me.txtDias)
        Me.fraPrv.Controls.Add(Me.txtCot)
        Me.fraPrv.Controls.Add(Me.chkConf)
        Me.fraPrv.Controls.Add(Me.Label16)
        Me.fraPrv.Controls.Add(Me.Label13)
        Me.fraPrv.Controls.Add(Me.dtpFecEnt)
        Me.fraPrv.Controls.Add(Me.Label12)
        Me.fraPrv.Controls.Add(Me.dtpFecCot)
        Me.fraPrv.Controls.Add(Me.Label10)
        Me.fraPrv.Controls.Add(Me.Label6)
        Me.fraPrv.Controls.Add(Me.lblPrv)
        Me.fraPrv.Controls.Add(Me.Label4)
        Me.fraPrv.Controls.Add(Me.txtPrv)
        Me.fraPrv.Location = New System.Drawing.Point(95, 128)
        Me.fraPrv.Name = "fraPrv"
        Me.fraPrv.Size = New System.Drawing.Size(816, 48)
        Me.fraPrv.TabIndex = 1
        Me.fraPrv.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Location = New System.Drawing.Point(23, 112)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(600, 8)
        Me.GroupBox7.TabIndex = 103
        Me.GroupBox7.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(296, 55)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(287, 52)
        Me.PictureBox1.TabIndex = 104
        Me.PictureBox1.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ImprimirToolStripButton, Me.ToolStripSeparator1, Me.ProveedorToolStripButton, Me.ParametrosToolStripButton1, Me.ImprimirTodasToolStripButton1, Me.ToolStripSeparator3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(918, 44)
        Me.ToolStrip1.TabIndex = 154
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NuevoToolStripButton.ToolTipText = "Nuevo concurso"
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'ProveedorToolStripButton
        '
        Me.ProveedorToolStripButton.Image = CType(resources.GetObject("ProveedorToolStripButton.Image"), System.Drawing.Image)
        Me.ProveedorToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ProveedorToolStripButton.Name = "ProveedorToolStripButton"
        Me.ProveedorToolStripButton.Size = New System.Drawing.Size(65, 41)
        Me.ProveedorToolStripButton.Text = "&Proveedor"
        Me.ProveedorToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ProveedorToolStripButton.ToolTipText = "Nuevo proveedor"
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(7, 634)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 156
        Me.PicLogo.TabStop = False
        '
        'ImprimirTodasToolStripButton1
        '
        Me.ImprimirTodasToolStripButton1.Image = CType(resources.GetObject("ImprimirTodasToolStripButton1.Image"), System.Drawing.Image)
        Me.ImprimirTodasToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirTodasToolStripButton1.Name = "ImprimirTodasToolStripButton1"
        Me.ImprimirTodasToolStripButton1.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirTodasToolStripButton1.Text = "&Imprimir"
        Me.ImprimirTodasToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImprimirTodasToolStripButton1.ToolTipText = "Imprimir todas las cotizaciones"
        '
        'frmOrd_AltaCotiza
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(918, 671)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.fraPrv)
        Me.Controls.Add(Me.lblImporteTexto)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.btnLimpiar)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.fraIns)
        Me.Controls.Add(Me.fraTot)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.fraPrm)
        Me.Controls.Add(Me.btnBorrar)
        Me.Controls.Add(Me.GroupBox6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrd_AltaCotiza"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Alta de Cotizaciones"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraPrm.ResumeLayout(False)
        Me.fraTipCam.ResumeLayout(False)
        Me.fraTipCam.PerformLayout()
        Me.fraIva.ResumeLayout(False)
        Me.fraTabIva.ResumeLayout(False)
        Me.fraTabIva.PerformLayout()
        Me.fraMon.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.fraTot.ResumeLayout(False)
        Me.fraTot.PerformLayout()
        Me.fraIns.ResumeLayout(False)
        Me.fraIns.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.fraPrv.ResumeLayout(False)
        Me.fraPrv.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
