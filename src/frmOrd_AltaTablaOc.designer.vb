Namespace SelraRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmOrd_AltaTablaOc
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuConGpo As System.Windows.Forms.MenuItem
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents cmnuAge As System.Windows.Forms.ContextMenu
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmnuGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents txtAgr As System.Windows.Forms.TextBox
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCli As System.Windows.Forms.TextBox
    Friend WithEvents lblCli As System.Windows.Forms.Label
    Friend WithEvents cmnuConCli As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarClientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblPrv As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPrv As System.Windows.Forms.TextBox
    Friend WithEvents txtAlm As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblAlm As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents fraMax As System.Windows.Forms.GroupBox
    Friend WithEvents chkMinMax As System.Windows.Forms.RadioButton
    Friend WithEvents chkMaxInv As System.Windows.Forms.RadioButton
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents cmnuConPrv As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarProveedoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuConAlm As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarAlmacenesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Id As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomId As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Prv As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomPrv As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Alm As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomAlm As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Agr As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomAgr As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Met As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomMet As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Con As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblCon As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents VecDia As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents fraSemana As System.Windows.Forms.GroupBox
    Friend WithEvents chkDom As System.Windows.Forms.CheckBox
    Friend WithEvents chkSab As System.Windows.Forms.CheckBox
    Friend WithEvents chkVie As System.Windows.Forms.CheckBox
    Friend WithEvents chkJue As System.Windows.Forms.CheckBox
    Friend WithEvents chkMie As System.Windows.Forms.CheckBox
    Friend WithEvents chkMar As System.Windows.Forms.CheckBox
    Friend WithEvents chkLun As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CortarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents mnuAsgNumAge As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrd_AltaTablaOc))
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.cmnuAge = New System.Windows.Forms.ContextMenu
        Me.mnuConGpo = New System.Windows.Forms.MenuItem
        Me.mnuAsgNumAge = New System.Windows.Forms.MenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.fraSemana = New System.Windows.Forms.GroupBox
        Me.chkDom = New System.Windows.Forms.CheckBox
        Me.chkSab = New System.Windows.Forms.CheckBox
        Me.chkVie = New System.Windows.Forms.CheckBox
        Me.chkJue = New System.Windows.Forms.CheckBox
        Me.chkMie = New System.Windows.Forms.CheckBox
        Me.chkMar = New System.Windows.Forms.CheckBox
        Me.chkLun = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblCon = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.fraMax = New System.Windows.Forms.GroupBox
        Me.chkMinMax = New System.Windows.Forms.RadioButton
        Me.chkMaxInv = New System.Windows.Forms.RadioButton
        Me.lblAlm = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtAlm = New System.Windows.Forms.TextBox
        Me.cmnuConAlm = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarAlmacenesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblPrv = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPrv = New System.Windows.Forms.TextBox
        Me.cmnuConPrv = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarProveedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblCli = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCli = New System.Windows.Forms.TextBox
        Me.cmnuConCli = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtAgr = New System.Windows.Forms.TextBox
        Me.cmnuGpo = New System.Windows.Forms.ContextMenu
        Me.mnuGpo = New System.Windows.Forms.MenuItem
        Me.lblGpo = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Con = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.Id = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.NomId = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.Prv = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.NomPrv = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.Alm = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.NomAlm = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.Agr = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.NomAgr = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.Met = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.NomMet = New SelraRix.DataGridTextBoxColumnNoActiveCell
        Me.VecDia = New System.Windows.Forms.DataGridTextBoxColumn
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CortarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.fraSemana.SuspendLayout()
        Me.fraMax.SuspendLayout()
        Me.cmnuConAlm.SuspendLayout()
        Me.cmnuConPrv.SuspendLayout()
        Me.cmnuConCli.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'cmnuAge
        '
        Me.cmnuAge.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConGpo, Me.mnuAsgNumAge})
        '
        'mnuConGpo
        '
        Me.mnuConGpo.Index = 0
        Me.mnuConGpo.Text = "&Consultar agentes"
        '
        'mnuAsgNumAge
        '
        Me.mnuAsgNumAge.Index = 1
        Me.mnuAsgNumAge.Text = "&Asignar número de agente"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.fraSemana)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.lblCon)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.fraMax)
        Me.GroupBox1.Controls.Add(Me.lblAlm)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtAlm)
        Me.GroupBox1.Controls.Add(Me.lblPrv)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtPrv)
        Me.GroupBox1.Controls.Add(Me.lblCli)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtCli)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtAgr)
        Me.GroupBox1.Controls.Add(Me.lblGpo)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(445, 201)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'fraSemana
        '
        Me.fraSemana.Controls.Add(Me.chkDom)
        Me.fraSemana.Controls.Add(Me.chkSab)
        Me.fraSemana.Controls.Add(Me.chkVie)
        Me.fraSemana.Controls.Add(Me.chkJue)
        Me.fraSemana.Controls.Add(Me.chkMie)
        Me.fraSemana.Controls.Add(Me.chkMar)
        Me.fraSemana.Controls.Add(Me.chkLun)
        Me.fraSemana.Location = New System.Drawing.Point(95, 145)
        Me.fraSemana.Name = "fraSemana"
        Me.fraSemana.Size = New System.Drawing.Size(120, 46)
        Me.fraSemana.TabIndex = 130
        Me.fraSemana.TabStop = False
        Me.ToolTip1.SetToolTip(Me.fraSemana, "No habilitar plu")
        '
        'chkDom
        '
        Me.chkDom.AutoSize = True
        Me.chkDom.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkDom.Location = New System.Drawing.Point(98, 9)
        Me.chkDom.Name = "chkDom"
        Me.chkDom.Size = New System.Drawing.Size(19, 31)
        Me.chkDom.TabIndex = 7
        Me.chkDom.Text = "D"
        Me.ToolTip1.SetToolTip(Me.chkDom, "Domingo")
        Me.chkDom.UseVisualStyleBackColor = True
        '
        'chkSab
        '
        Me.chkSab.AutoSize = True
        Me.chkSab.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkSab.Location = New System.Drawing.Point(82, 9)
        Me.chkSab.Name = "chkSab"
        Me.chkSab.Size = New System.Drawing.Size(18, 31)
        Me.chkSab.TabIndex = 6
        Me.chkSab.Text = "S"
        Me.ToolTip1.SetToolTip(Me.chkSab, "Sábado")
        Me.chkSab.UseVisualStyleBackColor = True
        '
        'chkVie
        '
        Me.chkVie.AutoSize = True
        Me.chkVie.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkVie.Location = New System.Drawing.Point(66, 9)
        Me.chkVie.Name = "chkVie"
        Me.chkVie.Size = New System.Drawing.Size(18, 31)
        Me.chkVie.TabIndex = 5
        Me.chkVie.Text = "V"
        Me.ToolTip1.SetToolTip(Me.chkVie, "Viernes")
        Me.chkVie.UseVisualStyleBackColor = True
        '
        'chkJue
        '
        Me.chkJue.AutoSize = True
        Me.chkJue.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkJue.Location = New System.Drawing.Point(51, 9)
        Me.chkJue.Name = "chkJue"
        Me.chkJue.Size = New System.Drawing.Size(16, 31)
        Me.chkJue.TabIndex = 4
        Me.chkJue.Text = "J"
        Me.ToolTip1.SetToolTip(Me.chkJue, "Jueves")
        Me.chkJue.UseVisualStyleBackColor = True
        '
        'chkMie
        '
        Me.chkMie.AutoSize = True
        Me.chkMie.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkMie.Location = New System.Drawing.Point(33, 9)
        Me.chkMie.Name = "chkMie"
        Me.chkMie.Size = New System.Drawing.Size(20, 31)
        Me.chkMie.TabIndex = 3
        Me.chkMie.Text = "M"
        Me.ToolTip1.SetToolTip(Me.chkMie, "Miércoles")
        Me.chkMie.UseVisualStyleBackColor = True
        '
        'chkMar
        '
        Me.chkMar.AutoSize = True
        Me.chkMar.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkMar.Location = New System.Drawing.Point(17, 9)
        Me.chkMar.Name = "chkMar"
        Me.chkMar.Size = New System.Drawing.Size(20, 31)
        Me.chkMar.TabIndex = 2
        Me.chkMar.Text = "M"
        Me.ToolTip1.SetToolTip(Me.chkMar, "Martes")
        Me.chkMar.UseVisualStyleBackColor = True
        '
        'chkLun
        '
        Me.chkLun.AutoSize = True
        Me.chkLun.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkLun.Location = New System.Drawing.Point(3, 9)
        Me.chkLun.Name = "chkLun"
        Me.chkLun.Size = New System.Drawing.Size(17, 31)
        Me.chkLun.TabIndex = 0
        Me.chkLun.Text = "L"
        Me.chkLun.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ToolTip1.SetToolTip(Me.chkLun, "Lunes")
        Me.chkLun.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 166)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 20)
        Me.Label12.TabIndex = 129
        Me.Label12.Text = "Días"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCon
        '
        Me.lblCon.ForeColor = System.Drawing.Color.DimGray
        Me.lblCon.Location = New System.Drawing.Point(94, 12)
        Me.lblCon.Name = "lblCon"
        Me.lblCon.Size = New System.Drawing.Size(41, 20)
        Me.lblCon.TabIndex = 128
        Me.lblCon.Text = "1"
        Me.lblCon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblCon, "Clave")
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(6, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 20)
        Me.Label2.TabIndex = 127
        Me.Label2.Text = "Clave"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fraMax
        '
        Me.fraMax.Controls.Add(Me.chkMinMax)
        Me.fraMax.Controls.Add(Me.chkMaxInv)
        Me.fraMax.Location = New System.Drawing.Point(94, 110)
        Me.fraMax.Name = "fraMax"
        Me.fraMax.Size = New System.Drawing.Size(251, 29)
        Me.fraMax.TabIndex = 126
        Me.fraMax.TabStop = False
        '
        'chkMinMax
        '
        Me.chkMinMax.AutoSize = True
        Me.chkMinMax.Location = New System.Drawing.Point(124, 8)
        Me.chkMinMax.Name = "chkMinMax"
        Me.chkMinMax.Size = New System.Drawing.Size(117, 17)
        Me.chkMinMax.TabIndex = 1
        Me.chkMinMax.Text = "Máximos y Mínimos"
        Me.ToolTip1.SetToolTip(Me.chkMinMax, "Resurtir de acuerdo al criterio de máximos y mínimos.  Solo existencias abajo del " & _
                "mínimo, resurtir al máximo.")
        '
        'chkMaxInv
        '
        Me.chkMaxInv.AutoSize = True
        Me.chkMaxInv.Checked = True
        Me.chkMaxInv.Location = New System.Drawing.Point(8, 10)
        Me.chkMaxInv.Name = "chkMaxInv"
        Me.chkMaxInv.Size = New System.Drawing.Size(110, 17)
        Me.chkMaxInv.TabIndex = 0
        Me.chkMaxInv.TabStop = True
        Me.chkMaxInv.Text = "Máximo inventario"
        Me.ToolTip1.SetToolTip(Me.chkMaxInv, "Resurtir de acuerdo al criterio de máximo inventario (Agrupación).  Resurtir hast" & _
                "a el máximo.")
        '
        'lblAlm
        '
        Me.lblAlm.ForeColor = System.Drawing.Color.DimGray
        Me.lblAlm.Location = New System.Drawing.Point(135, 72)
        Me.lblAlm.Name = "lblAlm"
        Me.lblAlm.Size = New System.Drawing.Size(298, 20)
        Me.lblAlm.TabIndex = 57
        Me.lblAlm.Text = "ALM"
        Me.lblAlm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblAlm, "Nombre del almacén")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 119)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 20)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "Método"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 20)
        Me.Label6.TabIndex = 56
        Me.Label6.Text = "Almacén"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAlm
        '
        Me.txtAlm.ContextMenuStrip = Me.cmnuConAlm
        Me.txtAlm.Location = New System.Drawing.Point(94, 72)
        Me.txtAlm.MaxLength = 3
        Me.txtAlm.Name = "txtAlm"
        Me.txtAlm.Size = New System.Drawing.Size(24, 20)
        Me.txtAlm.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.txtAlm, "Clic derecho para consultar almacenes")
        '
        'cmnuConAlm
        '
        Me.cmnuConAlm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarAlmacenesToolStripMenuItem})
        Me.cmnuConAlm.Name = "cmnuConAlm"
        Me.cmnuConAlm.Size = New System.Drawing.Size(185, 26)
        '
        'ConsultarAlmacenesToolStripMenuItem
        '
        Me.ConsultarAlmacenesToolStripMenuItem.Name = "ConsultarAlmacenesToolStripMenuItem"
        Me.ConsultarAlmacenesToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ConsultarAlmacenesToolStripMenuItem.Text = "&Consultar almacenes"
        '
        'lblPrv
        '
        Me.lblPrv.ForeColor = System.Drawing.Color.DimGray
        Me.lblPrv.Location = New System.Drawing.Point(135, 51)
        Me.lblPrv.Name = "lblPrv"
        Me.lblPrv.Size = New System.Drawing.Size(298, 20)
        Me.lblPrv.TabIndex = 54
        Me.lblPrv.Text = "PRV"
        Me.lblPrv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPrv, "Nombre del proveedor")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 20)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "Proveedor"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPrv
        '
        Me.txtPrv.ContextMenuStrip = Me.cmnuConPrv
        Me.txtPrv.Location = New System.Drawing.Point(95, 52)
        Me.txtPrv.MaxLength = 5
        Me.txtPrv.Name = "txtPrv"
        Me.txtPrv.Size = New System.Drawing.Size(40, 20)
        Me.txtPrv.TabIndex = 52
        Me.txtPrv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPrv, "Clic derecho para consultar proveedores.  99000 - 99999 Requisición.  999aa Requi" & _
                "sición de traspaso.")
        '
        'cmnuConPrv
        '
        Me.cmnuConPrv.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarProveedoresToolStripMenuItem})
        Me.cmnuConPrv.Name = "cmnuConPrv"
        Me.cmnuConPrv.Size = New System.Drawing.Size(194, 26)
        '
        'ConsultarProveedoresToolStripMenuItem
        '
        Me.ConsultarProveedoresToolStripMenuItem.Name = "ConsultarProveedoresToolStripMenuItem"
        Me.ConsultarProveedoresToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.ConsultarProveedoresToolStripMenuItem.Text = "&Consultar proveedores"
        '
        'lblCli
        '
        Me.lblCli.ForeColor = System.Drawing.Color.DimGray
        Me.lblCli.Location = New System.Drawing.Point(135, 32)
        Me.lblCli.Name = "lblCli"
        Me.lblCli.Size = New System.Drawing.Size(298, 20)
        Me.lblCli.TabIndex = 51
        Me.lblCli.Text = "ID"
        Me.lblCli.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblCli, "Nombre de sucursal")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 20)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "ID sucursal"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCli
        '
        Me.txtCli.ContextMenuStrip = Me.cmnuConCli
        Me.txtCli.Location = New System.Drawing.Point(94, 32)
        Me.txtCli.MaxLength = 5
        Me.txtCli.Name = "txtCli"
        Me.txtCli.Size = New System.Drawing.Size(40, 20)
        Me.txtCli.TabIndex = 49
        Me.txtCli.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtCli, "Clic derecho para consultar clientes")
        '
        'cmnuConCli
        '
        Me.cmnuConCli.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarClientesToolStripMenuItem})
        Me.cmnuConCli.Name = "ContextMenuStrip1"
        Me.cmnuConCli.Size = New System.Drawing.Size(169, 26)
        '
        'ConsultarClientesToolStripMenuItem
        '
        Me.ConsultarClientesToolStripMenuItem.Name = "ConsultarClientesToolStripMenuItem"
        Me.ConsultarClientesToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ConsultarClientesToolStripMenuItem.Text = "&Consultar clientes"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 92)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 20)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "Grupo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAgr
        '
        Me.txtAgr.ContextMenu = Me.cmnuGpo
        Me.txtAgr.Location = New System.Drawing.Point(94, 92)
        Me.txtAgr.MaxLength = 3
        Me.txtAgr.Name = "txtAgr"
        Me.txtAgr.Size = New System.Drawing.Size(24, 20)
        Me.txtAgr.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.txtAgr, "Clic derecho para consultar agrupaciones")
        '
        'cmnuGpo
        '
        Me.cmnuGpo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuGpo})
        '
        'mnuGpo
        '
        Me.mnuGpo.Index = 0
        Me.mnuGpo.Text = "&Consultar grupos"
        '
        'lblGpo
        '
        Me.lblGpo.ForeColor = System.Drawing.Color.DimGray
        Me.lblGpo.Location = New System.Drawing.Point(135, 92)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(298, 20)
        Me.lblGpo.TabIndex = 42
        Me.lblGpo.Text = "GPO"
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Nombre del grupo")
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "TABLA  PARA  ORDENES  DE  COMPRA  AUTOMATICAS"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(11, 254)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(994, 310)
        Me.grdCdx.TabIndex = 127
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic o doble clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Con, Me.Id, Me.NomId, Me.Prv, Me.NomPrv, Me.Alm, Me.NomAlm, Me.Agr, Me.NomAgr, Me.Met, Me.NomMet, Me.VecDia})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Con
        '
        Me.Con.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Con.Format = ""
        Me.Con.FormatInfo = Nothing
        Me.Con.HeaderText = "Clave"
        Me.Con.MappingName = "aCon"
        Me.Con.NullText = ""
        Me.Con.ReadOnly = True
        Me.Con.Width = 40
        '
        'Id
        '
        Me.Id.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Id.Format = ""
        Me.Id.FormatInfo = Nothing
        Me.Id.HeaderText = "IdCli"
        Me.Id.MappingName = "aId"
        Me.Id.NullText = ""
        Me.Id.ReadOnly = True
        Me.Id.Width = 40
        '
        'NomId
        '
        Me.NomId.Format = ""
        Me.NomId.FormatInfo = Nothing
        Me.NomId.HeaderText = "Cliente (sucursal)"
        Me.NomId.MappingName = "aNomId"
        Me.NomId.NullText = ""
        Me.NomId.ReadOnly = True
        Me.NomId.Width = 140
        '
        'Prv
        '
        Me.Prv.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Prv.Format = ""
        Me.Prv.FormatInfo = Nothing
        Me.Prv.HeaderText = "Prov"
        Me.Prv.MappingName = "aPrv"
        Me.Prv.NullText = ""
        Me.Prv.ReadOnly = True
        Me.Prv.Width = 40
        '
        'NomPrv
        '
        Me.NomPrv.Format = ""
        Me.NomPrv.FormatInfo = Nothing
        Me.NomPrv.HeaderText = "Proveedor"
        Me.NomPrv.MappingName = "aNomPrv"
        Me.NomPrv.NullText = ""
        Me.NomPrv.ReadOnly = True
        Me.NomPrv.Width = 240
        '
        'Alm
        '
        Me.Alm.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Alm.Format = ""
        Me.Alm.FormatInfo = Nothing
        Me.Alm.HeaderText = "Alm"
        Me.Alm.MappingName = "aAlm"
        Me.Alm.NullText = ""
        Me.Alm.ReadOnly = True
        Me.Alm.Width = 40
        '
        'NomAlm
        '
        Me.NomAlm.Format = ""
        Me.NomAlm.FormatInfo = Nothing
        Me.NomAlm.HeaderText = "Almacen"
        Me.NomAlm.MappingName = "aNomAlm"
        Me.NomAlm.NullText = ""
        Me.NomAlm.ReadOnly = True
        Me.NomAlm.Width = 140
        '
        'Agr
        '
        Me.Agr.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Agr.Format = ""
        Me.Agr.FormatInfo = Nothing
        Me.Agr.HeaderText = "Agr"
        Me.Agr.MappingName = "aAgr"
        Me.Agr.NullText = ""
        Me.Agr.ReadOnly = True
        Me.Agr.Width = 40
        '
        'NomAgr
        '
        Me.NomAgr.Format = ""
        Me.NomAgr.FormatInfo = Nothing
        Me.NomAgr.HeaderText = "Agrupación"
        Me.NomAgr.MappingName = "aNomAgr"
        Me.NomAgr.NullText = ""
        Me.NomAgr.ReadOnly = True
        Me.NomAgr.Width = 113
        '
        'Met
        '
        Me.Met.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Met.Format = ""
        Me.Met.FormatInfo = Nothing
        Me.Met.HeaderText = "Met"
        Me.Met.MappingName = "aMet"
        Me.Met.NullText = ""
        Me.Met.ReadOnly = True
        Me.Met.Width = 40
        '
        'NomMet
        '
        Me.NomMet.Format = ""
        Me.NomMet.FormatInfo = Nothing
        Me.NomMet.HeaderText = "Metodo"
        Me.NomMet.MappingName = "aNomMet"
        Me.NomMet.NullText = ""
        Me.NomMet.ReadOnly = True
        Me.NomMet.Width = 55
        '
        'VecDia
        '
        Me.VecDia.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.VecDia.Format = ""
        Me.VecDia.FormatInfo = Nothing
        Me.VecDia.HeaderText = "1234567"
        Me.VecDia.MappingName = "aVecDia"
        Me.VecDia.NullText = ""
        Me.VecDia.ReadOnly = True
        Me.VecDia.Width = 50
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(531, 47)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(400, 111)
        Me.GroupBox2.TabIndex = 128
        Me.GroupBox2.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(30, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(152, 13)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "3. Haber hecho el cierre diario."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(30, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(348, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "2. Registrar todos los movimientos de cardex como compras y traspasos."
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(30, 57)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(151, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "1. Capturar el inventario físico."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(6, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(382, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Estas ordenes de compra serán enviadas diariemente de una forma automática."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(6, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(210, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "IMPORTANTE. Antes de la hora de envío."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.CortarToolStripButton, Me.ToolStripSeparator3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1014, 44)
        Me.ToolStrip1.TabIndex = 159
        Me.ToolStrip1.Text = "ToolStrip1"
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
        'CortarToolStripButton
        '
        Me.CortarToolStripButton.Image = CType(resources.GetObject("CortarToolStripButton.Image"), System.Drawing.Image)
        Me.CortarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CortarToolStripButton.Name = "CortarToolStripButton"
        Me.CortarToolStripButton.Size = New System.Drawing.Size(43, 41)
        Me.CortarToolStripButton.Text = "&Borrar"
        Me.CortarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 586)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 160
        Me.PicLogo.TabStop = False
        '
        'frmOrd_AltaTablaOc
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1014, 620)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grdCdx)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrd_AltaTablaOc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Alta tabla para OC automáticas."
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.fraSemana.ResumeLayout(False)
        Me.fraSemana.PerformLayout()
        Me.fraMax.ResumeLayout(False)
        Me.fraMax.PerformLayout()
        Me.cmnuConAlm.ResumeLayout(False)
        Me.cmnuConPrv.ResumeLayout(False)
        Me.cmnuConCli.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
