Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Namespace SelraRix
Partial Public Class frmOrd_MenuPrincipal
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrd_MenuPrincipal))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblMsgBD = New System.Windows.Forms.Label
        Me.lblVer = New System.Windows.Forms.Label
        Me.lblNomMes = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.sbaPrincipal = New System.Windows.Forms.StatusBar
        Me.sbpNumeroEmpresa = New System.Windows.Forms.StatusBarPanel
        Me.sbpNombreEmpresa = New System.Windows.Forms.StatusBarPanel
        Me.sbpNumeroUsuario = New System.Windows.Forms.StatusBarPanel
        Me.sbpNombreUsuario = New System.Windows.Forms.StatusBarPanel
        Me.Conexion = New System.Windows.Forms.StatusBarPanel
        Me.sbpServidorAutorizado = New System.Windows.Forms.StatusBarPanel
        Me.sbpLicenciaPc = New System.Windows.Forms.StatusBarPanel
        Me.picNet = New System.Windows.Forms.PictureBox
        Me.PicLogoF = New System.Windows.Forms.PictureBox
        Me.PicSierra = New System.Windows.Forms.PictureBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.picLogoM = New System.Windows.Forms.PictureBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.AltasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OrdenDeCompraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConcursoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsumosEnConcursoAltToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProveedoresEnConcursoAltToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CotizacionesDeConsursoAltToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.InsumosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProveedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AlmacenesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CiudadesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TablasDeIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.GruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SeleccionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AgrupacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReportesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CatálogosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsumosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ProveedoresToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.AlmacenesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CiudadesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.TablasDeIvaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.GruposToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SeleccionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AgrupacionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ConcursossToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.InsumosEnConcursoRepToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProveedoresEnConcursoRepToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CotizacionesDeProveedoresRepToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.ComparativoDePreciosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OrdenesDeCompraRepToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.AnalisisDeConcursosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.MantenimientoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ParámetrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DefinirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.OrdenesDeCompraPrmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ModificarOCToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarOcToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarConcursosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator
        Me.ConsultarSeguridadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarSeguridadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator
        Me.ACercaDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpcionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OrdenesDeCompraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PeríodoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CalculadoraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualDeoperaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualDeactualizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogoM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(215, 466)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(168, 30)
        Me.lblMsgBD.TabIndex = 117
        Me.lblMsgBD.Text = "Interfase a Contabilidad inactivada.  BDCnt_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        Me.lblMsgBD.Visible = False
        '
        'lblVer
        '
        Me.lblVer.AutoSize = True
        Me.lblVer.BackColor = System.Drawing.Color.Transparent
        Me.lblVer.Font = New System.Drawing.Font("Roboto", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVer.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblVer.Location = New System.Drawing.Point(46, 554)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(144, 18)
        Me.lblVer.TabIndex = 136
        Me.lblVer.Text = "Versión  1.1.2.10501"
        Me.ToolTip1.SetToolTip(Me.lblVer, "Versión")
        '
        'lblNomMes
        '
        Me.lblNomMes.AutoSize = True
        Me.lblNomMes.BackColor = System.Drawing.Color.Transparent
        Me.lblNomMes.Font = New System.Drawing.Font("Roboto", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblNomMes.Location = New System.Drawing.Point(228, 554)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(84, 18)
        Me.lblNomMes.TabIndex = 137
        Me.lblNomMes.Text = "Septiembre"
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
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
        'sbaPrincipal
        '
        Me.sbaPrincipal.Location = New System.Drawing.Point(0, 574)
        Me.sbaPrincipal.Name = "sbaPrincipal"
        Me.sbaPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpNumeroEmpresa, Me.sbpNombreEmpresa, Me.sbpNumeroUsuario, Me.sbpNombreUsuario, Me.Conexion, Me.sbpServidorAutorizado, Me.sbpLicenciaPc})
        Me.sbaPrincipal.ShowPanels = True
        Me.sbaPrincipal.Size = New System.Drawing.Size(640, 22)
        Me.sbaPrincipal.SizingGrip = False
        Me.sbaPrincipal.TabIndex = 23
        Me.sbaPrincipal.Visible = False
        '
        'sbpNumeroEmpresa
        '
        Me.sbpNumeroEmpresa.Icon = CType(resources.GetObject("sbpNumeroEmpresa.Icon"), System.Drawing.Icon)
        Me.sbpNumeroEmpresa.Name = "sbpNumeroEmpresa"
        Me.sbpNumeroEmpresa.ToolTipText = "Número de licencia autorizada"
        Me.sbpNumeroEmpresa.Width = 65
        '
        'sbpNombreEmpresa
        '
        Me.sbpNombreEmpresa.Name = "sbpNombreEmpresa"
        Me.sbpNombreEmpresa.ToolTipText = "Nombre de empresa autorizada"
        Me.sbpNombreEmpresa.Width = 230
        '
        'sbpNumeroUsuario
        '
        Me.sbpNumeroUsuario.Icon = CType(resources.GetObject("sbpNumeroUsuario.Icon"), System.Drawing.Icon)
        Me.sbpNumeroUsuario.Name = "sbpNumeroUsuario"
        Me.sbpNumeroUsuario.ToolTipText = "Número de usuario"
        Me.sbpNumeroUsuario.Width = 55
        '
        'sbpNombreUsuario
        '
        Me.sbpNombreUsuario.Name = "sbpNombreUsuario"
        Me.sbpNombreUsuario.ToolTipText = "Nombre de usuario"
        Me.sbpNombreUsuario.Width = 230
        '
        'Conexion
        '
        Me.Conexion.Icon = CType(resources.GetObject("Conexion.Icon"), System.Drawing.Icon)
        Me.Conexion.Name = "Conexion"
        Me.Conexion.ToolTipText = "Conexión"
        Me.Conexion.Width = 70
        '
        'sbpServidorAutorizado
        '
        Me.sbpServidorAutorizado.Icon = CType(resources.GetObject("sbpServidorAutorizado.Icon"), System.Drawing.Icon)
        Me.sbpServidorAutorizado.Name = "sbpServidorAutorizado"
        Me.sbpServidorAutorizado.ToolTipText = "Servidor Autorizado"
        Me.sbpServidorAutorizado.Width = 200
        '
        'sbpLicenciaPc
        '
        Me.sbpLicenciaPc.Name = "sbpLicenciaPc"
        Me.sbpLicenciaPc.ToolTipText = "Licencia Pc autorizada"
        Me.sbpLicenciaPc.Width = 50
        '
        'picNet
        '
        Me.picNet.Image = CType(resources.GetObject("picNet.Image"), System.Drawing.Image)
        Me.picNet.Location = New System.Drawing.Point(389, 464)
        Me.picNet.Name = "picNet"
        Me.picNet.Size = New System.Drawing.Size(56, 32)
        Me.picNet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNet.TabIndex = 135
        Me.picNet.TabStop = False
        Me.picNet.Visible = False
        '
        'PicLogoF
        '
        Me.PicLogoF.Image = CType(resources.GetObject("PicLogoF.Image"), System.Drawing.Image)
        Me.PicLogoF.Location = New System.Drawing.Point(118, 472)
        Me.PicLogoF.Name = "PicLogoF"
        Me.PicLogoF.Size = New System.Drawing.Size(80, 24)
        Me.PicLogoF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoF.TabIndex = 26
        Me.PicLogoF.TabStop = False
        Me.PicLogoF.Visible = False
        '
        'PicSierra
        '
        Me.PicSierra.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicSierra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicSierra.Image = CType(resources.GetObject("PicSierra.Image"), System.Drawing.Image)
        Me.PicSierra.Location = New System.Drawing.Point(24, 366)
        Me.PicSierra.Name = "PicSierra"
        Me.PicSierra.Size = New System.Drawing.Size(0, 129)
        Me.PicSierra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSierra.TabIndex = 24
        Me.PicSierra.TabStop = False
        Me.PicSierra.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 454)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 88)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 25
        Me.PicLogo.TabStop = False
        Me.PicLogo.Visible = False
        '
        'picLogoM
        '
        Me.picLogoM.BackColor = System.Drawing.Color.Transparent
        Me.picLogoM.BackgroundImage = CType(resources.GetObject("picLogoM.BackgroundImage"), System.Drawing.Image)
        Me.picLogoM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picLogoM.Location = New System.Drawing.Point(86, 238)
        Me.picLogoM.Name = "picLogoM"
        Me.picLogoM.Size = New System.Drawing.Size(204, 85)
        Me.picLogoM.TabIndex = 139
        Me.picLogoM.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltasToolStripMenuItem, Me.ReportesToolStripMenuItem, Me.MantenimientoToolStripMenuItem, Me.ACercaDeToolStripMenuItem, Me.OpcionesToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(640, 27)
        Me.MenuStrip1.TabIndex = 144
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'AltasToolStripMenuItem
        '
        Me.AltasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OrdenDeCompraToolStripMenuItem, Me.ConcursoToolStripMenuItem, Me.ToolStripMenuItem1, Me.InsumosToolStripMenuItem, Me.ProveedoresToolStripMenuItem, Me.AlmacenesToolStripMenuItem, Me.CiudadesToolStripMenuItem, Me.TablasDeIvaToolStripMenuItem, Me.ToolStripMenuItem3, Me.GruposToolStripMenuItem, Me.SeleccionesToolStripMenuItem, Me.AgrupacionesToolStripMenuItem})
        Me.AltasToolStripMenuItem.Image = CType(resources.GetObject("AltasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltasToolStripMenuItem.Name = "AltasToolStripMenuItem"
        Me.AltasToolStripMenuItem.Size = New System.Drawing.Size(67, 23)
        Me.AltasToolStripMenuItem.Text = "&Altas"
        '
        'OrdenDeCompraToolStripMenuItem
        '
        Me.OrdenDeCompraToolStripMenuItem.Image = CType(resources.GetObject("OrdenDeCompraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OrdenDeCompraToolStripMenuItem.Name = "OrdenDeCompraToolStripMenuItem"
        Me.OrdenDeCompraToolStripMenuItem.Size = New System.Drawing.Size(186, 24)
        Me.OrdenDeCompraToolStripMenuItem.Text = "&Orden de compra"
        '
        'ConcursoToolStripMenuItem
        '
        Me.ConcursoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsumosEnConcursoAltToolStripMenuItem, Me.ProveedoresEnConcursoAltToolStripMenuItem, Me.CotizacionesDeConsursoAltToolStripMenuItem})
        Me.ConcursoToolStripMenuItem.Image = CType(resources.GetObject("ConcursoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConcursoToolStripMenuItem.Name = "ConcursoToolStripMenuItem"
        Me.ConcursoToolStripMenuItem.Size = New System.Drawing.Size(186, 24)
        Me.ConcursoToolStripMenuItem.Text = "&Concurso"
        '
        'InsumosEnConcursoAltToolStripMenuItem
        '
        Me.InsumosEnConcursoAltToolStripMenuItem.Image = CType(resources.GetObject("InsumosEnConcursoAltToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InsumosEnConcursoAltToolStripMenuItem.Name = "InsumosEnConcursoAltToolStripMenuItem"
        Me.InsumosEnConcursoAltToolStripMenuItem.Size = New System.Drawing.Size(232, 24)
        Me.InsumosEnConcursoAltToolStripMenuItem.Text = "&Insumos en concurso"
        '
        'ProveedoresEnConcursoAltToolStripMenuItem
        '
        Me.ProveedoresEnConcursoAltToolStripMenuItem.Image = CType(resources.GetObject("ProveedoresEnConcursoAltToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProveedoresEnConcursoAltToolStripMenuItem.Name = "ProveedoresEnConcursoAltToolStripMenuItem"
        Me.ProveedoresEnConcursoAltToolStripMenuItem.Size = New System.Drawing.Size(232, 24)
        Me.ProveedoresEnConcursoAltToolStripMenuItem.Text = "&Proveedores en concurso"
        '
        'CotizacionesDeConsursoAltToolStripMenuItem
        '
        Me.CotizacionesDeConsursoAltToolStripMenuItem.Image = CType(resources.GetObject("CotizacionesDeConsursoAltToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CotizacionesDeConsursoAltToolStripMenuItem.Name = "CotizacionesDeConsursoAltToolStripMenuItem"
        Me.CotizacionesDeConsursoAltToolStripMenuItem.Size = New System.Drawing.Size(232, 24)
        Me.CotizacionesDeConsursoAltToolStripMenuItem.Text = "&Cotizaciones de concurso"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(183, 6)
        '
        'InsumosToolStripMenuItem
        '
        Me.InsumosToolStripMenuItem.Image = CType(resources.GetObject("InsumosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InsumosToolStripMenuItem.Name = "InsumosToolStripMenuItem"
        Me.InsumosToolStripMenuItem.Size = New System.Drawing.Size(186, 24)
        Me.InsumosToolStripMenuItem.Text = "&Insumos"
        '
        'ProveedoresToolStripMenuItem
        '
        Me.ProveedoresToolStripMenuItem.Image = CType(resources.GetObject("ProveedoresToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProveedoresToolStripMenuItem.Name = "ProveedoresToolStripMenuItem"
        Me.ProveedoresToolStripMenuItem.Size = New System.Drawing.Size(186, 24)
        Me.ProveedoresToolStripMenuItem.Text = "&Proveedores"
        '
        'AlmacenesToolStripMenuItem
        '
        Me.AlmacenesToolStripMenuItem.Image = CType(resources.GetObject("AlmacenesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AlmacenesToolStripMenuItem.Name = "AlmacenesToolStripMenuItem"
        Me.AlmacenesToolStripMenuItem.Size = New System.Drawing.Size(186, 24)
        Me.AlmacenesToolStripMenuItem.Text = "&Almacenes"
        '
        'CiudadesToolStripMenuItem
        '
        Me.CiudadesToolStripMenuItem.Image = CType(resources.GetObject("CiudadesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CiudadesToolStripMenuItem.Name = "CiudadesToolStripMenuItem"
        Me.CiudadesToolStripMenuItem.Size = New System.Drawing.Size(186, 24)
        Me.CiudadesToolStripMenuItem.Text = "C&iudades"
        '
        'TablasDeIvaToolStripMenuItem
        '
        Me.TablasDeIvaToolStripMenuItem.Image = CType(resources.GetObject("TablasDeIvaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TablasDeIvaToolStripMenuItem.Name = "TablasDeIvaToolStripMenuItem"
        Me.TablasDeIvaToolStripMenuItem.Size = New System.Drawing.Size(186, 24)
        Me.TablasDeIvaToolStripMenuItem.Text = "&Tablas de iva"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(183, 6)
        '
        'GruposToolStripMenuItem
        '
        Me.GruposToolStripMenuItem.Image = CType(resources.GetObject("GruposToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GruposToolStripMenuItem.Name = "GruposToolStripMenuItem"
        Me.GruposToolStripMenuItem.Size = New System.Drawing.Size(186, 24)
        Me.GruposToolStripMenuItem.Text = "&Grupos"
        '
        'SeleccionesToolStripMenuItem
        '
        Me.SeleccionesToolStripMenuItem.Image = CType(resources.GetObject("SeleccionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SeleccionesToolStripMenuItem.Name = "SeleccionesToolStripMenuItem"
        Me.SeleccionesToolStripMenuItem.Size = New System.Drawing.Size(186, 24)
        Me.SeleccionesToolStripMenuItem.Text = "&Selecciones"
        '
        'AgrupacionesToolStripMenuItem
        '
        Me.AgrupacionesToolStripMenuItem.Image = CType(resources.GetObject("AgrupacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AgrupacionesToolStripMenuItem.Name = "AgrupacionesToolStripMenuItem"
        Me.AgrupacionesToolStripMenuItem.Size = New System.Drawing.Size(186, 24)
        Me.AgrupacionesToolStripMenuItem.Text = "Agr&upaciones"
        '
        'ReportesToolStripMenuItem
        '
        Me.ReportesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CatálogosToolStripMenuItem, Me.ToolStripMenuItem2, Me.ConcursossToolStripMenuItem1, Me.ToolStripMenuItem5, Me.ComparativoDePreciosToolStripMenuItem, Me.OrdenesDeCompraRepToolStripMenuItem, Me.ToolStripMenuItem6, Me.AnalisisDeConcursosToolStripMenuItem, Me.ToolStripMenuItem7})
        Me.ReportesToolStripMenuItem.Image = CType(resources.GetObject("ReportesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReportesToolStripMenuItem.Name = "ReportesToolStripMenuItem"
        Me.ReportesToolStripMenuItem.Size = New System.Drawing.Size(91, 23)
        Me.ReportesToolStripMenuItem.Text = "&Reportes"
        '
        'CatálogosToolStripMenuItem
        '
        Me.CatálogosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsumosToolStripMenuItem1, Me.ProveedoresToolStripMenuItem1, Me.ToolStripMenuItem4, Me.AlmacenesToolStripMenuItem1, Me.CiudadesToolStripMenuItem1, Me.TablasDeIvaToolStripMenuItem1, Me.ToolStripMenuItem8, Me.GruposToolStripMenuItem1, Me.SeleccionesToolStripMenuItem1, Me.AgrupacionesToolStripMenuItem1, Me.ToolStripMenuItem9})
        Me.CatálogosToolStripMenuItem.Image = CType(resources.GetObject("CatálogosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CatálogosToolStripMenuItem.Name = "CatálogosToolStripMenuItem"
        Me.CatálogosToolStripMenuItem.Size = New System.Drawing.Size(223, 24)
        Me.CatálogosToolStripMenuItem.Text = "C&atálogos"
        '
        'InsumosToolStripMenuItem1
        '
        Me.InsumosToolStripMenuItem1.Image = CType(resources.GetObject("InsumosToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.InsumosToolStripMenuItem1.Name = "InsumosToolStripMenuItem1"
        Me.InsumosToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.InsumosToolStripMenuItem1.Text = "&Insumos"
        '
        'ProveedoresToolStripMenuItem1
        '
        Me.ProveedoresToolStripMenuItem1.Image = CType(resources.GetObject("ProveedoresToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ProveedoresToolStripMenuItem1.Name = "ProveedoresToolStripMenuItem1"
        Me.ProveedoresToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.ProveedoresToolStripMenuItem1.Text = "&Proveedores"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(158, 6)
        '
        'AlmacenesToolStripMenuItem1
        '
        Me.AlmacenesToolStripMenuItem1.Image = CType(resources.GetObject("AlmacenesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.AlmacenesToolStripMenuItem1.Name = "AlmacenesToolStripMenuItem1"
        Me.AlmacenesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.AlmacenesToolStripMenuItem1.Text = "&Almacenes"
        '
        'CiudadesToolStripMenuItem1
        '
        Me.CiudadesToolStripMenuItem1.Image = CType(resources.GetObject("CiudadesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.CiudadesToolStripMenuItem1.Name = "CiudadesToolStripMenuItem1"
        Me.CiudadesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.CiudadesToolStripMenuItem1.Text = "&Ciudades"
        '
        'TablasDeIvaToolStripMenuItem1
        '
        Me.TablasDeIvaToolStripMenuItem1.Image = CType(resources.GetObject("TablasDeIvaToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.TablasDeIvaToolStripMenuItem1.Name = "TablasDeIvaToolStripMenuItem1"
        Me.TablasDeIvaToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.TablasDeIvaToolStripMenuItem1.Text = "&Tablas de iva"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(158, 6)
        '
        'GruposToolStripMenuItem1
        '
        Me.GruposToolStripMenuItem1.Image = CType(resources.GetObject("GruposToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.GruposToolStripMenuItem1.Name = "GruposToolStripMenuItem1"
        Me.GruposToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.GruposToolStripMenuItem1.Text = "&Grupos"
        '
        'SeleccionesToolStripMenuItem1
        '
        Me.SeleccionesToolStripMenuItem1.Image = CType(resources.GetObject("SeleccionesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.SeleccionesToolStripMenuItem1.Name = "SeleccionesToolStripMenuItem1"
        Me.SeleccionesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.SeleccionesToolStripMenuItem1.Text = "&Selecciones"
        '
        'AgrupacionesToolStripMenuItem1
        '
        Me.AgrupacionesToolStripMenuItem1.Image = CType(resources.GetObject("AgrupacionesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.AgrupacionesToolStripMenuItem1.Name = "AgrupacionesToolStripMenuItem1"
        Me.AgrupacionesToolStripMenuItem1.Size = New System.Drawing.Size(161, 24)
        Me.AgrupacionesToolStripMenuItem1.Text = "Ag&rupaciones"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(158, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(220, 6)
        '
        'ConcursossToolStripMenuItem1
        '
        Me.ConcursossToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsumosEnConcursoRepToolStripMenuItem, Me.ProveedoresEnConcursoRepToolStripMenuItem, Me.CotizacionesDeProveedoresRepToolStripMenuItem, Me.ToolStripMenuItem10, Me.ToolStripMenuItem13})
        Me.ConcursossToolStripMenuItem1.Image = CType(resources.GetObject("ConcursossToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ConcursossToolStripMenuItem1.Name = "ConcursossToolStripMenuItem1"
        Me.ConcursossToolStripMenuItem1.Size = New System.Drawing.Size(223, 24)
        Me.ConcursossToolStripMenuItem1.Text = "&Concursos"
        '
        'InsumosEnConcursoRepToolStripMenuItem
        '
        Me.InsumosEnConcursoRepToolStripMenuItem.Image = CType(resources.GetObject("InsumosEnConcursoRepToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InsumosEnConcursoRepToolStripMenuItem.Name = "InsumosEnConcursoRepToolStripMenuItem"
        Me.InsumosEnConcursoRepToolStripMenuItem.Size = New System.Drawing.Size(253, 24)
        Me.InsumosEnConcursoRepToolStripMenuItem.Text = "&Insumos en concurso"
        '
        'ProveedoresEnConcursoRepToolStripMenuItem
        '
        Me.ProveedoresEnConcursoRepToolStripMenuItem.Image = CType(resources.GetObject("ProveedoresEnConcursoRepToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ProveedoresEnConcursoRepToolStripMenuItem.Name = "ProveedoresEnConcursoRepToolStripMenuItem"
        Me.ProveedoresEnConcursoRepToolStripMenuItem.Size = New System.Drawing.Size(253, 24)
        Me.ProveedoresEnConcursoRepToolStripMenuItem.Text = "&Proveedores en concurso"
        '
        'CotizacionesDeProveedoresRepToolStripMenuItem
        '
        Me.CotizacionesDeProveedoresRepToolStripMenuItem.Image = CType(resources.GetObject("CotizacionesDeProveedoresRepToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CotizacionesDeProveedoresRepToolStripMenuItem.Name = "CotizacionesDeProveedoresRepToolStripMenuItem"
        Me.CotizacionesDeProveedoresRepToolStripMenuItem.Size = New System.Drawing.Size(253, 24)
        Me.CotizacionesDeProveedoresRepToolStripMenuItem.Text = "&Cotizaciones de proveedores"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(250, 6)
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(250, 6)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(220, 6)
        '
        'ComparativoDePreciosToolStripMenuItem
        '
        Me.ComparativoDePreciosToolStripMenuItem.Image = CType(resources.GetObject("ComparativoDePreciosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ComparativoDePreciosToolStripMenuItem.Name = "ComparativoDePreciosToolStripMenuItem"
        Me.ComparativoDePreciosToolStripMenuItem.Size = New System.Drawing.Size(223, 24)
        Me.ComparativoDePreciosToolStripMenuItem.Text = "Co&mparativo de precios"
        '
        'OrdenesDeCompraRepToolStripMenuItem
        '
        Me.OrdenesDeCompraRepToolStripMenuItem.Image = CType(resources.GetObject("OrdenesDeCompraRepToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OrdenesDeCompraRepToolStripMenuItem.Name = "OrdenesDeCompraRepToolStripMenuItem"
        Me.OrdenesDeCompraRepToolStripMenuItem.Size = New System.Drawing.Size(223, 24)
        Me.OrdenesDeCompraRepToolStripMenuItem.Text = "&Ordenes de compra"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(220, 6)
        '
        'AnalisisDeConcursosToolStripMenuItem
        '
        Me.AnalisisDeConcursosToolStripMenuItem.Image = CType(resources.GetObject("AnalisisDeConcursosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnalisisDeConcursosToolStripMenuItem.Name = "AnalisisDeConcursosToolStripMenuItem"
        Me.AnalisisDeConcursosToolStripMenuItem.Size = New System.Drawing.Size(223, 24)
        Me.AnalisisDeConcursosToolStripMenuItem.Text = "&Analisis de concursos"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(220, 6)
        '
        'MantenimientoToolStripMenuItem
        '
        Me.MantenimientoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParámetrosToolStripMenuItem, Me.DefinirToolStripMenuItem, Me.ToolStripMenuItem11, Me.OrdenesDeCompraPrmToolStripMenuItem, Me.BorrarConcursosToolStripMenuItem, Me.ToolStripMenuItem14, Me.ConsultarSeguridadToolStripMenuItem, Me.BorrarSeguridadToolStripMenuItem, Me.ToolStripMenuItem15, Me.ToolStripMenuItem16})
        Me.MantenimientoToolStripMenuItem.Image = CType(resources.GetObject("MantenimientoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MantenimientoToolStripMenuItem.Name = "MantenimientoToolStripMenuItem"
        Me.MantenimientoToolStripMenuItem.Size = New System.Drawing.Size(131, 23)
        Me.MantenimientoToolStripMenuItem.Text = "&Mantenimiento"
        '
        'ParámetrosToolStripMenuItem
        '
        Me.ParámetrosToolStripMenuItem.Image = CType(resources.GetObject("ParámetrosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ParámetrosToolStripMenuItem.Name = "ParámetrosToolStripMenuItem"
        Me.ParámetrosToolStripMenuItem.Size = New System.Drawing.Size(202, 24)
        Me.ParámetrosToolStripMenuItem.Text = "Parámetros"
        '
        'DefinirToolStripMenuItem
        '
        Me.DefinirToolStripMenuItem.Image = CType(resources.GetObject("DefinirToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DefinirToolStripMenuItem.Name = "DefinirToolStripMenuItem"
        Me.DefinirToolStripMenuItem.Size = New System.Drawing.Size(202, 24)
        Me.DefinirToolStripMenuItem.Text = "&Definir periodo"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(199, 6)
        '
        'OrdenesDeCompraPrmToolStripMenuItem
        '
        Me.OrdenesDeCompraPrmToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModificarOCToolStripMenuItem1, Me.BorrarOcToolStripMenuItem1})
        Me.OrdenesDeCompraPrmToolStripMenuItem.Image = CType(resources.GetObject("OrdenesDeCompraPrmToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OrdenesDeCompraPrmToolStripMenuItem.Name = "OrdenesDeCompraPrmToolStripMenuItem"
        Me.OrdenesDeCompraPrmToolStripMenuItem.Size = New System.Drawing.Size(202, 24)
        Me.OrdenesDeCompraPrmToolStripMenuItem.Text = "&Ordenes de compra"
        '
        'ModificarOCToolStripMenuItem1
        '
        Me.ModificarOCToolStripMenuItem1.Image = CType(resources.GetObject("ModificarOCToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ModificarOCToolStripMenuItem1.Name = "ModificarOCToolStripMenuItem1"
        Me.ModificarOCToolStripMenuItem1.Size = New System.Drawing.Size(135, 24)
        Me.ModificarOCToolStripMenuItem1.Text = "&Modificar"
        '
        'BorrarOcToolStripMenuItem1
        '
        Me.BorrarOcToolStripMenuItem1.Image = CType(resources.GetObject("BorrarOcToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.BorrarOcToolStripMenuItem1.Name = "BorrarOcToolStripMenuItem1"
        Me.BorrarOcToolStripMenuItem1.Size = New System.Drawing.Size(135, 24)
        Me.BorrarOcToolStripMenuItem1.Text = "&Borrar"
        '
        'BorrarConcursosToolStripMenuItem
        '
        Me.BorrarConcursosToolStripMenuItem.Image = CType(resources.GetObject("BorrarConcursosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarConcursosToolStripMenuItem.Name = "BorrarConcursosToolStripMenuItem"
        Me.BorrarConcursosToolStripMenuItem.Size = New System.Drawing.Size(202, 24)
        Me.BorrarConcursosToolStripMenuItem.Text = "&Borrar concursos"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(199, 6)
        '
        'ConsultarSeguridadToolStripMenuItem
        '
        Me.ConsultarSeguridadToolStripMenuItem.Image = CType(resources.GetObject("ConsultarSeguridadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConsultarSeguridadToolStripMenuItem.Name = "ConsultarSeguridadToolStripMenuItem"
        Me.ConsultarSeguridadToolStripMenuItem.Size = New System.Drawing.Size(202, 24)
        Me.ConsultarSeguridadToolStripMenuItem.Text = "&Consultar Seguridad"
        '
        'BorrarSeguridadToolStripMenuItem
        '
        Me.BorrarSeguridadToolStripMenuItem.Image = CType(resources.GetObject("BorrarSeguridadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarSeguridadToolStripMenuItem.Name = "BorrarSeguridadToolStripMenuItem"
        Me.BorrarSeguridadToolStripMenuItem.Size = New System.Drawing.Size(202, 24)
        Me.BorrarSeguridadToolStripMenuItem.Text = "Borrar &Seguridad"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(199, 6)
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(199, 6)
        '
        'ACercaDeToolStripMenuItem
        '
        Me.ACercaDeToolStripMenuItem.Image = CType(resources.GetObject("ACercaDeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ACercaDeToolStripMenuItem.Name = "ACercaDeToolStripMenuItem"
        Me.ACercaDeToolStripMenuItem.Size = New System.Drawing.Size(158, 23)
        Me.ACercaDeToolStripMenuItem.Text = "A&cerca De               "
        '
        'OpcionesToolStripMenuItem
        '
        Me.OpcionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OrdenesDeCompraToolStripMenuItem, Me.PeríodoToolStripMenuItem1, Me.CalculadoraToolStripMenuItem, Me.ManualToolStripMenuItem})
        Me.OpcionesToolStripMenuItem.Image = CType(resources.GetObject("OpcionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpcionesToolStripMenuItem.Name = "OpcionesToolStripMenuItem"
        Me.OpcionesToolStripMenuItem.Size = New System.Drawing.Size(125, 23)
        Me.OpcionesToolStripMenuItem.Text = "Acceso &directo"
        '
        'OrdenesDeCompraToolStripMenuItem
        '
        Me.OrdenesDeCompraToolStripMenuItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.OrdenesDeCompraToolStripMenuItem.Image = CType(resources.GetObject("OrdenesDeCompraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OrdenesDeCompraToolStripMenuItem.Name = "OrdenesDeCompraToolStripMenuItem"
        Me.OrdenesDeCompraToolStripMenuItem.Size = New System.Drawing.Size(199, 24)
        Me.OrdenesDeCompraToolStripMenuItem.Text = "&Ordenes de compra"
        '
        'PeríodoToolStripMenuItem1
        '
        Me.PeríodoToolStripMenuItem1.Image = CType(resources.GetObject("PeríodoToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.PeríodoToolStripMenuItem1.Name = "PeríodoToolStripMenuItem1"
        Me.PeríodoToolStripMenuItem1.Size = New System.Drawing.Size(199, 24)
        Me.PeríodoToolStripMenuItem1.Text = "&Período"
        '
        'CalculadoraToolStripMenuItem
        '
        Me.CalculadoraToolStripMenuItem.Image = CType(resources.GetObject("CalculadoraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CalculadoraToolStripMenuItem.Name = "CalculadoraToolStripMenuItem"
        Me.CalculadoraToolStripMenuItem.Size = New System.Drawing.Size(199, 24)
        Me.CalculadoraToolStripMenuItem.Text = "&Calculadora"
        '
        'ManualToolStripMenuItem
        '
        Me.ManualToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManualDeoperaciónToolStripMenuItem, Me.ManualDeactualizacionesToolStripMenuItem})
        Me.ManualToolStripMenuItem.Image = CType(resources.GetObject("ManualToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        Me.ManualToolStripMenuItem.Size = New System.Drawing.Size(199, 24)
        Me.ManualToolStripMenuItem.Text = "&Manuales"
        '
        'ManualDeoperaciónToolStripMenuItem
        '
        Me.ManualDeoperaciónToolStripMenuItem.Image = CType(resources.GetObject("ManualDeoperaciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualDeoperaciónToolStripMenuItem.Name = "ManualDeoperaciónToolStripMenuItem"
        Me.ManualDeoperaciónToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ManualDeoperaciónToolStripMenuItem.Text = "Manual del &usuario"
        '
        'ManualDeactualizacionesToolStripMenuItem
        '
        Me.ManualDeactualizacionesToolStripMenuItem.Image = CType(resources.GetObject("ManualDeactualizacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualDeactualizacionesToolStripMenuItem.Name = "ManualDeactualizacionesToolStripMenuItem"
        Me.ManualDeactualizacionesToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ManualDeactualizacionesToolStripMenuItem.Text = "Manual de &actualizaciones"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label1.ImageList = Me.imlToolBar
        Me.Label1.Location = New System.Drawing.Point(16, 179)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(352, 36)
        Me.Label1.TabIndex = 145
        Me.Label1.Text = "ORDENES DE COMPRA"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmOrd_MenuPrincipal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(640, 596)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.picLogoM)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.picNet)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.PicLogoF)
        Me.Controls.Add(Me.PicSierra)
        Me.Controls.Add(Me.sbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmOrd_MenuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Menú Principal"
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogoM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
