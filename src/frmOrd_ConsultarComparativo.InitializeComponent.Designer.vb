Namespace SelraRix
Partial Class frmOrd_ConsultarComparativo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrd_ConsultarComparativo))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.txtConc = New System.Windows.Forms.TextBox
        Me.cmnuConc = New System.Windows.Forms.ContextMenu
        Me.mnuConConc = New System.Windows.Forms.MenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtpFec = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblPrv01 = New System.Windows.Forms.Label
        Me.lblPrv02 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblPrv03 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblPrv04 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblPrv05 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblPrv06 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblPrv07 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblPrv08 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblPrv09 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblPrv10 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblOpt = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.lblAct = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.lblDif = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblPor = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.chkImp = New System.Windows.Forms.CheckBox
        Me.txtAlm = New System.Windows.Forms.TextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarOrdenesDeCompraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtAge = New System.Windows.Forms.TextBox
        Me.cmnuAge = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuConAge = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.grdPrv = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.fraOrAgeOrd = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.GenerarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.FraficaToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.DataGridTextBoxColumn1 = New DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumn2 = New DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumn3 = New DataGridTextBoxColumnNoActiveCell
        Me.InsumoC = New DataGridTextBoxColumnNoActiveCell
        Me.DescC = New DataGridTextBoxColumnNoActiveCell
        Me.CantC = New DataGridTextBoxColumnNoActiveCell
        Me.UnidC = New DataGridTextBoxColumnNoActiveCell
        Me.PosicC = New DataGridTextBoxColumnNoActiveCell
        Me.Prv01 = New DataGridTextBoxColumnNoActiveCell
        Me.Prv02 = New DataGridTextBoxColumnNoActiveCell
        Me.Prv03 = New DataGridTextBoxColumnNoActiveCell
        Me.Prv04 = New DataGridTextBoxColumnNoActiveCell
        Me.Prv05 = New DataGridTextBoxColumnNoActiveCell
        Me.Prv06 = New DataGridTextBoxColumnNoActiveCell
        Me.Prv07 = New DataGridTextBoxColumnNoActiveCell
        Me.Prv08 = New DataGridTextBoxColumnNoActiveCell
        Me.Prv09 = New DataGridTextBoxColumnNoActiveCell
        Me.Prv10 = New DataGridTextBoxColumnNoActiveCell
        Me.ContextMenuStrip1.SuspendLayout()
        Me.cmnuAge.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.grdPrv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraOrAgeOrd.SuspendLayout()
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
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(958, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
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
        Me.cmnuConc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConConc})
        '
        'mnuConConc
        '
        Me.mnuConConc.Index = 0
        Me.mnuConConc.Text = "&Consultar concursos"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 68
        Me.Label2.Text = "Concurso"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Concurso")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(98, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 70
        Me.Label3.Text = "Fecha"
        Me.ToolTip1.SetToolTip(Me.Label3, "Fecha de concurso")
        '
        'dtpFec
        '
        Me.dtpFec.Enabled = False
        Me.dtpFec.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFec.Location = New System.Drawing.Point(98, 24)
        Me.dtpFec.Name = "dtpFec"
        Me.dtpFec.Size = New System.Drawing.Size(88, 20)
        Me.dtpFec.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpFec, "Fecha de concurso")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Prv 01"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label1, "Orden de compra")
        '
        'lblPrv01
        '
        Me.lblPrv01.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrv01.Location = New System.Drawing.Point(8, 24)
        Me.lblPrv01.Name = "lblPrv01"
        Me.lblPrv01.Size = New System.Drawing.Size(64, 16)
        Me.lblPrv01.TabIndex = 72
        Me.lblPrv01.Text = "1"
        Me.lblPrv01.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPrv01, "Orden de compra")
        '
        'lblPrv02
        '
        Me.lblPrv02.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrv02.Location = New System.Drawing.Point(72, 24)
        Me.lblPrv02.Name = "lblPrv02"
        Me.lblPrv02.Size = New System.Drawing.Size(64, 16)
        Me.lblPrv02.TabIndex = 74
        Me.lblPrv02.Text = "1"
        Me.lblPrv02.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPrv02, "Orden de compra")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(72, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 73
        Me.Label6.Text = "Prv 02"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label6, "Orden de compra")
        '
        'lblPrv03
        '
        Me.lblPrv03.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrv03.Location = New System.Drawing.Point(136, 24)
        Me.lblPrv03.Name = "lblPrv03"
        Me.lblPrv03.Size = New System.Drawing.Size(64, 16)
        Me.lblPrv03.TabIndex = 76
        Me.lblPrv03.Text = "1"
        Me.lblPrv03.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPrv03, "Orden de compra")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(136, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 16)
        Me.Label8.TabIndex = 75
        Me.Label8.Text = "Prv 03"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label8, "Orden de compra")
        '
        'lblPrv04
        '
        Me.lblPrv04.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrv04.Location = New System.Drawing.Point(200, 24)
        Me.lblPrv04.Name = "lblPrv04"
        Me.lblPrv04.Size = New System.Drawing.Size(64, 16)
        Me.lblPrv04.TabIndex = 78
        Me.lblPrv04.Text = "1"
        Me.lblPrv04.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPrv04, "Orden de compra")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(200, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 16)
        Me.Label10.TabIndex = 77
        Me.Label10.Text = "Prv 04"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label10, "Orden de compra")
        '
        'lblPrv05
        '
        Me.lblPrv05.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrv05.Location = New System.Drawing.Point(264, 24)
        Me.lblPrv05.Name = "lblPrv05"
        Me.lblPrv05.Size = New System.Drawing.Size(64, 16)
        Me.lblPrv05.TabIndex = 80
        Me.lblPrv05.Text = "1"
        Me.lblPrv05.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPrv05, "Orden de compra")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(264, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 16)
        Me.Label12.TabIndex = 79
        Me.Label12.Text = "Prv 05"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label12, "Orden de compra")
        '
        'lblPrv06
        '
        Me.lblPrv06.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrv06.Location = New System.Drawing.Point(328, 24)
        Me.lblPrv06.Name = "lblPrv06"
        Me.lblPrv06.Size = New System.Drawing.Size(64, 16)
        Me.lblPrv06.TabIndex = 82
        Me.lblPrv06.Text = "1"
        Me.lblPrv06.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPrv06, "Orden de compra")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(328, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 16)
        Me.Label14.TabIndex = 81
        Me.Label14.Text = "Prv 06"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label14, "Orden de compra")
        '
        'lblPrv07
        '
        Me.lblPrv07.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrv07.Location = New System.Drawing.Point(392, 24)
        Me.lblPrv07.Name = "lblPrv07"
        Me.lblPrv07.Size = New System.Drawing.Size(64, 16)
        Me.lblPrv07.TabIndex = 84
        Me.lblPrv07.Text = "1"
        Me.lblPrv07.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPrv07, "Orden de compra")
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(392, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 16)
        Me.Label16.TabIndex = 83
        Me.Label16.Text = "Prv 07"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label16, "Orden de compra")
        '
        'lblPrv08
        '
        Me.lblPrv08.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrv08.Location = New System.Drawing.Point(456, 24)
        Me.lblPrv08.Name = "lblPrv08"
        Me.lblPrv08.Size = New System.Drawing.Size(64, 16)
        Me.lblPrv08.TabIndex = 86
        Me.lblPrv08.Text = "1"
        Me.lblPrv08.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPrv08, "Orden de compra")
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(456, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 16)
        Me.Label18.TabIndex = 85
        Me.Label18.Text = "Prv 08"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label18, "Orden de compra")
        '
        'lblPrv09
        '
        Me.lblPrv09.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrv09.Location = New System.Drawing.Point(520, 24)
        Me.lblPrv09.Name = "lblPrv09"
        Me.lblPrv09.Size = New System.Drawing.Size(64, 16)
        Me.lblPrv09.TabIndex = 88
        Me.lblPrv09.Text = "1"
        Me.lblPrv09.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPrv09, "Orden de compra")
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(520, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 16)
        Me.Label20.TabIndex = 87
        Me.Label20.Text = "Prv 09"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label20, "Orden de compra")
        '
        'lblPrv10
        '
        Me.lblPrv10.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrv10.Location = New System.Drawing.Point(584, 24)
        Me.lblPrv10.Name = "lblPrv10"
        Me.lblPrv10.Size = New System.Drawing.Size(64, 16)
        Me.lblPrv10.TabIndex = 90
        Me.lblPrv10.Text = "1"
        Me.lblPrv10.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPrv10, "Orden de compra")
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(584, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 16)
        Me.Label22.TabIndex = 89
        Me.Label22.Text = "Prv 10"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label22, "Orden de compra")
        '
        'lblOpt
        '
        Me.lblOpt.ForeColor = System.Drawing.Color.DimGray
        Me.lblOpt.Location = New System.Drawing.Point(8, 24)
        Me.lblOpt.Name = "lblOpt"
        Me.lblOpt.Size = New System.Drawing.Size(64, 16)
        Me.lblOpt.TabIndex = 74
        Me.lblOpt.Text = "1"
        Me.lblOpt.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblOpt, "Orden de compra óptima")
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(8, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 16)
        Me.Label24.TabIndex = 73
        Me.Label24.Text = "Optima"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label24, "Orden de compra óptima")
        '
        'lblAct
        '
        Me.lblAct.ForeColor = System.Drawing.Color.DimGray
        Me.lblAct.Location = New System.Drawing.Point(72, 24)
        Me.lblAct.Name = "lblAct"
        Me.lblAct.Size = New System.Drawing.Size(64, 16)
        Me.lblAct.TabIndex = 76
        Me.lblAct.Text = "1"
        Me.lblAct.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblAct, "De acuerdo a la útima compra")
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(72, 8)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(64, 16)
        Me.Label26.TabIndex = 75
        Me.Label26.Text = "Ultima "
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label26, "De acuerdo a la útima compra")
        '
        'lblDif
        '
        Me.lblDif.ForeColor = System.Drawing.Color.DimGray
        Me.lblDif.Location = New System.Drawing.Point(136, 24)
        Me.lblDif.Name = "lblDif"
        Me.lblDif.Size = New System.Drawing.Size(64, 16)
        Me.lblDif.TabIndex = 78
        Me.lblDif.Text = "1"
        Me.lblDif.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblDif, "Diferencia")
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(136, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(64, 16)
        Me.Label28.TabIndex = 77
        Me.Label28.Text = "Diferencia"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label28, "Diferencia")
        '
        'lblPor
        '
        Me.lblPor.ForeColor = System.Drawing.Color.DimGray
        Me.lblPor.Location = New System.Drawing.Point(200, 24)
        Me.lblPor.Name = "lblPor"
        Me.lblPor.Size = New System.Drawing.Size(64, 16)
        Me.lblPor.TabIndex = 80
        Me.lblPor.Text = "1"
        Me.lblPor.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.lblPor, "Porcentaje de disminución o incremento")
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(200, 8)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(64, 16)
        Me.Label30.TabIndex = 79
        Me.Label30.Text = "%"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label30, "%")
        '
        'chkImp
        '
        Me.chkImp.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkImp.Location = New System.Drawing.Point(186, 8)
        Me.chkImp.Name = "chkImp"
        Me.chkImp.Size = New System.Drawing.Size(16, 32)
        Me.chkImp.TabIndex = 3
        Me.chkImp.Text = "R"
        Me.ToolTip1.SetToolTip(Me.chkImp, "Imprimir ordenes de compra al momento de generar")
        '
        'txtAlm
        '
        Me.txtAlm.ContextMenuStrip = Me.ContextMenuStrip1
        Me.txtAlm.Location = New System.Drawing.Point(72, 24)
        Me.txtAlm.MaxLength = 3
        Me.txtAlm.Name = "txtAlm"
        Me.txtAlm.Size = New System.Drawing.Size(26, 20)
        Me.txtAlm.TabIndex = 1
        Me.txtAlm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtAlm, "Almacen")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarOrdenesDeCompraToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(185, 26)
        '
        'ConsultarOrdenesDeCompraToolStripMenuItem
        '
        Me.ConsultarOrdenesDeCompraToolStripMenuItem.Name = "ConsultarOrdenesDeCompraToolStripMenuItem"
        Me.ConsultarOrdenesDeCompraToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ConsultarOrdenesDeCompraToolStripMenuItem.Text = "&Consultar almacenes"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(72, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 16)
        Me.Label5.TabIndex = 104
        Me.Label5.Text = "Alm"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label5, "Almacén")
        '
        'txtAge
        '
        Me.txtAge.ContextMenuStrip = Me.cmnuAge
        Me.txtAge.Location = New System.Drawing.Point(4, 24)
        Me.txtAge.MaxLength = 4
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(48, 20)
        Me.txtAge.TabIndex = 0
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdCdx)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(944, 449)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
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
        Me.grdCdx.Size = New System.Drawing.Size(928, 435)
        Me.grdCdx.TabIndex = 57
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdCdx
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.InsumoC, Me.DescC, Me.CantC, Me.UnidC, Me.PosicC, Me.Prv01, Me.Prv02, Me.Prv03, Me.Prv04, Me.Prv05, Me.Prv06, Me.Prv07, Me.Prv08, Me.Prv09, Me.Prv10})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle2.MappingName = "tblCdx"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblPrv10)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.lblPrv08)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.lblPrv07)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.lblPrv06)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.lblPrv05)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.lblPrv04)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lblPrv03)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lblPrv02)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lblPrv01)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lblPrv09)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 502)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(656, 48)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtAlm)
        Me.GroupBox3.Controls.Add(Me.chkImp)
        Me.GroupBox3.Controls.Add(Me.txtConc)
        Me.GroupBox3.Controls.Add(Me.dtpFec)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(176, 550)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(210, 48)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblPor)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.lblDif)
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.lblAct)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.lblOpt)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Location = New System.Drawing.Point(392, 550)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(272, 48)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.grdPrv)
        Me.GroupBox5.Location = New System.Drawing.Point(664, 502)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(288, 144)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        '
        'grdPrv
        '
        Me.grdPrv.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdPrv.CaptionForeColor = System.Drawing.Color.White
        Me.grdPrv.CaptionText = "Proveedores en concurso"
        Me.grdPrv.CaptionVisible = False
        Me.grdPrv.DataMember = ""
        Me.grdPrv.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPrv.Location = New System.Drawing.Point(8, 8)
        Me.grdPrv.Name = "grdPrv"
        Me.grdPrv.ReadOnly = True
        Me.grdPrv.Size = New System.Drawing.Size(272, 128)
        Me.grdPrv.TabIndex = 0
        Me.grdPrv.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdPrv
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn3})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.Orange
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "tblPrvConc"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'fraOrAgeOrd
        '
        Me.fraOrAgeOrd.Controls.Add(Me.Label7)
        Me.fraOrAgeOrd.Controls.Add(Me.txtAge)
        Me.fraOrAgeOrd.Location = New System.Drawing.Point(97, 550)
        Me.fraOrAgeOrd.Name = "fraOrAgeOrd"
        Me.fraOrAgeOrd.Size = New System.Drawing.Size(73, 48)
        Me.fraOrAgeOrd.TabIndex = 119
        Me.fraOrAgeOrd.TabStop = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(4, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 16)
        Me.Label7.TabIndex = 74
        Me.Label7.Text = "Agente"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.GenerarToolStripButton, Me.ImprimirToolStripButton, Me.FraficaToolStripButton, Me.ToolStripSeparator2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(958, 44)
        Me.ToolStrip1.TabIndex = 181
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'GenerarToolStripButton
        '
        Me.GenerarToolStripButton.Image = CType(resources.GetObject("GenerarToolStripButton.Image"), System.Drawing.Image)
        Me.GenerarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GenerarToolStripButton.Name = "GenerarToolStripButton"
        Me.GenerarToolStripButton.Size = New System.Drawing.Size(52, 41)
        Me.GenerarToolStripButton.Text = "&Generar"
        Me.GenerarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GenerarToolStripButton.ToolTipText = "Generar ordenes de compra"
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
        'FraficaToolStripButton
        '
        Me.FraficaToolStripButton.Image = CType(resources.GetObject("FraficaToolStripButton.Image"), System.Drawing.Image)
        Me.FraficaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.FraficaToolStripButton.Name = "FraficaToolStripButton"
        Me.FraficaToolStripButton.Size = New System.Drawing.Size(48, 41)
        Me.FraficaToolStripButton.Text = "&Gráfica"
        Me.FraficaToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.FraficaToolStripButton.ToolTipText = "Gráfica de barras"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 182
        Me.PicLogo.TabStop = False
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Pos"
        Me.DataGridTextBoxColumn1.MappingName = "aPos"
        Me.DataGridTextBoxColumn1.NullText = ""
        Me.DataGridTextBoxColumn1.ReadOnly = True
        Me.DataGridTextBoxColumn1.Width = 40
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "Proveedor"
        Me.DataGridTextBoxColumn2.MappingName = "aPrv"
        Me.DataGridTextBoxColumn2.NullText = ""
        Me.DataGridTextBoxColumn2.ReadOnly = True
        Me.DataGridTextBoxColumn2.Width = 65
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "Nombre del proveedor"
        Me.DataGridTextBoxColumn3.MappingName = "aNom"
        Me.DataGridTextBoxColumn3.NullText = ""
        Me.DataGridTextBoxColumn3.ReadOnly = True
        Me.DataGridTextBoxColumn3.Width = 340
        '
        'InsumoC
        '
        Me.InsumoC.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.InsumoC.Format = ""
        Me.InsumoC.FormatInfo = Nothing
        Me.InsumoC.HeaderText = "Insumo"
        Me.InsumoC.MappingName = "aIns"
        Me.InsumoC.NullText = ""
        Me.InsumoC.ReadOnly = True
        Me.InsumoC.Width = 50
        '
        'DescC
        '
        Me.DescC.Format = ""
        Me.DescC.FormatInfo = Nothing
        Me.DescC.HeaderText = "   Nombre del insumo"
        Me.DescC.MappingName = "aTxt"
        Me.DescC.NullText = ""
        Me.DescC.ReadOnly = True
        Me.DescC.Width = 290
        '
        'CantC
        '
        Me.CantC.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CantC.Format = "##0"
        Me.CantC.FormatInfo = Nothing
        Me.CantC.HeaderText = "Cantidad  ."
        Me.CantC.MappingName = "aCan"
        Me.CantC.NullText = ""
        Me.CantC.ReadOnly = True
        Me.CantC.Width = 75
        '
        'UnidC
        '
        Me.UnidC.Format = ""
        Me.UnidC.FormatInfo = Nothing
        Me.UnidC.HeaderText = "Unidad"
        Me.UnidC.MappingName = "aUco"
        Me.UnidC.NullText = ""
        Me.UnidC.ReadOnly = True
        Me.UnidC.Width = 40
        '
        'PosicC
        '
        Me.PosicC.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.PosicC.Format = ""
        Me.PosicC.FormatInfo = Nothing
        Me.PosicC.HeaderText = "Pos"
        Me.PosicC.MappingName = "aPos"
        Me.PosicC.NullText = ""
        Me.PosicC.ReadOnly = True
        Me.PosicC.Width = 40
        '
        'Prv01
        '
        Me.Prv01.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Prv01.Format = "#,##0.00"
        Me.Prv01.FormatInfo = Nothing
        Me.Prv01.HeaderText = "Prv 01  ."
        Me.Prv01.MappingName = "aP01"
        Me.Prv01.NullText = ""
        Me.Prv01.ReadOnly = True
        Me.Prv01.Width = 85
        '
        'Prv02
        '
        Me.Prv02.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Prv02.Format = "#,##0.00"
        Me.Prv02.FormatInfo = Nothing
        Me.Prv02.HeaderText = "Prv 02  ."
        Me.Prv02.MappingName = "aP02"
        Me.Prv02.NullText = ""
        Me.Prv02.ReadOnly = True
        Me.Prv02.Width = 85
        '
        'Prv03
        '
        Me.Prv03.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Prv03.Format = "#,##0.00"
        Me.Prv03.FormatInfo = Nothing
        Me.Prv03.HeaderText = "Prv 03  ."
        Me.Prv03.MappingName = "aP03"
        Me.Prv03.NullText = ""
        Me.Prv03.ReadOnly = True
        Me.Prv03.Width = 85
        '
        'Prv04
        '
        Me.Prv04.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Prv04.Format = "#,##0.00"
        Me.Prv04.FormatInfo = Nothing
        Me.Prv04.HeaderText = "Prv 04  ."
        Me.Prv04.MappingName = "aP04"
        Me.Prv04.NullText = ""
        Me.Prv04.ReadOnly = True
        Me.Prv04.Width = 85
        '
        'Prv05
        '
        Me.Prv05.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Prv05.Format = "#,##0.00"
        Me.Prv05.FormatInfo = Nothing
        Me.Prv05.HeaderText = "Prv 05  ."
        Me.Prv05.MappingName = "aP05"
        Me.Prv05.NullText = ""
        Me.Prv05.ReadOnly = True
        Me.Prv05.Width = 85
        '
        'Prv06
        '
        Me.Prv06.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Prv06.Format = "#,##0.00"
        Me.Prv06.FormatInfo = Nothing
        Me.Prv06.HeaderText = "Prv 06  ."
        Me.Prv06.MappingName = "aP06"
        Me.Prv06.NullText = ""
        Me.Prv06.ReadOnly = True
        Me.Prv06.Width = 85
        '
        'Prv07
        '
        Me.Prv07.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Prv07.Format = "#,##0.00"
        Me.Prv07.FormatInfo = Nothing
        Me.Prv07.HeaderText = "Prv 07  ."
        Me.Prv07.MappingName = "aP07"
        Me.Prv07.NullText = ""
        Me.Prv07.ReadOnly = True
        Me.Prv07.Width = 85
        '
        'Prv08
        '
        Me.Prv08.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Prv08.Format = "#,##0.00"
        Me.Prv08.FormatInfo = Nothing
        Me.Prv08.HeaderText = "Prv 08  ."
        Me.Prv08.MappingName = "aP08"
        Me.Prv08.NullText = ""
        Me.Prv08.ReadOnly = True
        Me.Prv08.Width = 85
        '
        'Prv09
        '
        Me.Prv09.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Prv09.Format = "#,##0.00"
        Me.Prv09.FormatInfo = Nothing
        Me.Prv09.HeaderText = "Prv 09  ."
        Me.Prv09.MappingName = "aP09"
        Me.Prv09.NullText = ""
        Me.Prv09.ReadOnly = True
        Me.Prv09.Width = 85
        '
        'Prv10
        '
        Me.Prv10.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Prv10.Format = "#,##0.00"
        Me.Prv10.FormatInfo = Nothing
        Me.Prv10.HeaderText = "Prv 10  ."
        Me.Prv10.MappingName = "aP10"
        Me.Prv10.NullText = ""
        Me.Prv10.ReadOnly = True
        Me.Prv10.Width = 85
        '
        'frmOrd_ConsultarComparativo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(958, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.fraOrAgeOrd)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrd_ConsultarComparativo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Comparativo de Precios"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.cmnuAge.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.grdPrv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraOrAgeOrd.ResumeLayout(False)
        Me.fraOrAgeOrd.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
