Namespace SelraRix
Partial Class frmOrd_ConsultarOrdCom
    Inherits System.Windows.Forms.Form

    Friend WithEvents Surtido As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iniciar As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkR As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Fec As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fac As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Prv As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nom As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Subt As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ivat As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tot As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ins As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nomb As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cant As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unid As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unit As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Exte As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tiva As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblConc As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Concurso As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblDoc As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents cmbAut As System.Windows.Forms.ComboBox
    Friend WithEvents cmbOrdReq As System.Windows.Forms.ComboBox
    Friend WithEvents picOrdCom As System.Windows.Forms.PictureBox
    Friend WithEvents picReq As System.Windows.Forms.PictureBox
    Friend WithEvents cmbSur As System.Windows.Forms.ComboBox
    Friend WithEvents chkImpTod As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAlm As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarOrdenesDeCompraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents cmnuAge As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuConAge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblAget As System.Windows.Forms.Label
    Friend WithEvents lblAlm As System.Windows.Forms.Label
    Friend WithEvents lblAlmt As System.Windows.Forms.Label
    Friend WithEvents lblAge As System.Windows.Forms.Label
    Friend WithEvents chkSur As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CalcularToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PendientesToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
End Class
End Namespace
