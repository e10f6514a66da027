Namespace SelraRix
Partial Class frmOrd_ManModOrdCom
    Inherits System.Windows.Forms.Form

	Friend WithEvents btnLimpiar As System.Windows.Forms.Button
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents lblImporteTexto As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Insumo As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unid As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unit As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraTabIva As System.Windows.Forms.GroupBox
    Friend WithEvents fraTipo As System.Windows.Forms.GroupBox
    Friend WithEvents fraIva As System.Windows.Forms.GroupBox
    Friend WithEvents fraTipCam As System.Windows.Forms.GroupBox
    Friend WithEvents txtTca As System.Windows.Forms.TextBox
    Friend WithEvents mnuConOrdCom As System.Windows.Forms.MenuItem
    Friend WithEvents fra1 As System.Windows.Forms.GroupBox
    Friend WithEvents fra2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblExiTit As System.Windows.Forms.Label
    Friend WithEvents lblExi As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Insu As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descr As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cant As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unida As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unita As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Exte As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iv As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkFac As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblDoc As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents lblIns As System.Windows.Forms.TextBox
    Friend WithEvents fraOrAgeOrd As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents cmnuAge As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuConAge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuAlmacenes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarAlmacenesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtAlm As System.Windows.Forms.TextBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ParametrosToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ConsultarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblAno As System.Windows.Forms.Label
End Class
End Namespace
