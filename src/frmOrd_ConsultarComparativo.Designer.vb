Namespace SelraRix
Partial Class frmOrd_ConsultarComparativo
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents InsumoC As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescC As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidC As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CantC As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PosicC As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Prv01 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Prv02 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Prv03 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Prv04 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Prv05 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Prv06 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Prv07 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Prv08 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Prv09 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Prv10 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkImp As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtAlm As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarOrdenesDeCompraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fraOrAgeOrd As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents cmnuAge As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuConAge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GenerarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents FraficaToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
End Class
End Namespace
