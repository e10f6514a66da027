Namespace SelraRix
Partial Class frmOrd_AltaCotiza
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtCot As System.Windows.Forms.TextBox
    Friend WithEvents txtDias As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents fraPrm As System.Windows.Forms.GroupBox
    Friend WithEvents fraTot As System.Windows.Forms.GroupBox
    Friend WithEvents fraIns As System.Windows.Forms.GroupBox
    Friend WithEvents fraPrv As System.Windows.Forms.GroupBox
    Friend WithEvents cmnuConc As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConConc As System.Windows.Forms.MenuItem
    Friend WithEvents mnUPrv As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCarConc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltConc As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltPrvConc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConCot As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ProveedorToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ParametrosToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ImprimirTodasToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
