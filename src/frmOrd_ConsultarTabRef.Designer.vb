Namespace SelraRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrd_ConsultarTabRef
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Clave As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cve As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xCve As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xDesc As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdTri As System.Windows.Forms.DataGrid
    Friend WithEvents Zona As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sel As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaContab As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomCta As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescZon As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescSel As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtaIva As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomCtaIva As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Zona2 As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Grupo As SelraRix.DataGridTextBoxColumnNoActiveCell

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrd_ConsultarTabRef))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNombre = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdTri = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Zona2 = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.DescZon = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.Grupo = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.DescSel = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.CtaContab = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.NomCta = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.CtaIva = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.NomCtaIva = New SelraRix.DataGridTextBoxColumnNoActiveCell()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdTri, System.ComponentModel.ISupportInitialize).BeginInit()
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
        '
        'txtNombre
        '
        Me.txtNombre.Location = New System.Drawing.Point(8, 24)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(240, 20)
        Me.txtNombre.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Descripción ")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(592, 608)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(256, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(240, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Búsqueda por descripción"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdTri)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(840, 549)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        '
        'grdTri
        '
        Me.grdTri.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdTri.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdTri.CaptionForeColor = System.Drawing.Color.White
        Me.grdTri.CaptionVisible = False
        Me.grdTri.DataMember = ""
        Me.grdTri.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdTri.Location = New System.Drawing.Point(6, 12)
        Me.grdTri.Name = "grdTri"
        Me.grdTri.ReadOnly = True
        Me.grdTri.Size = New System.Drawing.Size(824, 533)
        Me.grdTri.TabIndex = 57
        Me.grdTri.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdTri
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Zona2, Me.DescZon, Me.Grupo, Me.DescSel, Me.CtaContab, Me.NomCta, Me.CtaIva, Me.NomCtaIva})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabTri"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Zona2
        '
        Me.Zona2.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Zona2.Format = ""
        Me.Zona2.FormatInfo = Nothing
        Me.Zona2.HeaderText = "Zona"
        Me.Zona2.MappingName = "aZon"
        Me.Zona2.NullText = ""
        Me.Zona2.ReadOnly = True
        Me.Zona2.Width = 40
        '
        'DescZon
        '
        Me.DescZon.Format = ""
        Me.DescZon.FormatInfo = Nothing
        Me.DescZon.HeaderText = "Descripción de Zona"
        Me.DescZon.MappingName = "aDzo"
        Me.DescZon.NullText = ""
        Me.DescZon.ReadOnly = True
        Me.DescZon.Width = 170
        '
        'Grupo
        '
        Me.Grupo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Grupo.Format = ""
        Me.Grupo.FormatInfo = Nothing
        Me.Grupo.HeaderText = "Gpo"
        Me.Grupo.MappingName = "aSel"
        Me.Grupo.NullText = ""
        Me.Grupo.ReadOnly = True
        Me.Grupo.Width = 40
        '
        'DescSel
        '
        Me.DescSel.Format = ""
        Me.DescSel.FormatInfo = Nothing
        Me.DescSel.HeaderText = "Descripción de Grupo"
        Me.DescSel.MappingName = "aDse"
        Me.DescSel.NullText = ""
        Me.DescSel.ReadOnly = True
        Me.DescSel.Width = 170
        '
        'CtaContab
        '
        Me.CtaContab.Format = ""
        Me.CtaContab.FormatInfo = Nothing
        Me.CtaContab.HeaderText = "Cuenta Contable"
        Me.CtaContab.MappingName = "aCta"
        Me.CtaContab.NullText = ""
        Me.CtaContab.ReadOnly = True
        Me.CtaContab.Width = 120
        '
        'NomCta
        '
        Me.NomCta.Format = ""
        Me.NomCta.FormatInfo = Nothing
        Me.NomCta.HeaderText = "Cuenta contable de Compras"
        Me.NomCta.MappingName = "aNom"
        Me.NomCta.NullText = ""
        Me.NomCta.ReadOnly = True
        Me.NomCta.Width = 247
        '
        'CtaIva
        '
        Me.CtaIva.Format = ""
        Me.CtaIva.FormatInfo = Nothing
        Me.CtaIva.HeaderText = "Cuenta Contable"
        Me.CtaIva.MappingName = "aCt2"
        Me.CtaIva.NullText = ""
        Me.CtaIva.ReadOnly = True
        Me.CtaIva.Width = 120
        '
        'NomCtaIva
        '
        Me.NomCtaIva.Format = ""
        Me.NomCtaIva.FormatInfo = Nothing
        Me.NomCtaIva.HeaderText = "Cuenta contable de Iva"
        Me.NomCtaIva.MappingName = "aNc2"
        Me.NomCtaIva.NullText = ""
        Me.NomCtaIva.ReadOnly = True
        Me.NomCtaIva.Width = 247
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.InsertarToolStripButton, Me.ToolStripSeparator4})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(854, 44)
        Me.ToolStrip1.TabIndex = 193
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
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'InsertarToolStripButton
        '
        Me.InsertarToolStripButton.Image = CType(resources.GetObject("InsertarToolStripButton.Image"), System.Drawing.Image)
        Me.InsertarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InsertarToolStripButton.Name = "InsertarToolStripButton"
        Me.InsertarToolStripButton.Size = New System.Drawing.Size(50, 41)
        Me.InsertarToolStripButton.Text = "&Insertar"
        Me.InsertarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(14, 634)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 199
        Me.PicLogo.TabStop = False
        '
        'frmOrd_ConsultarTabRef
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(854, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrd_ConsultarTabRef"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Consultar Tabla para Aplicación Contable"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdTri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
