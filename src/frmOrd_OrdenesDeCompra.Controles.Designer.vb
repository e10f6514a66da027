Namespace SelraRix
Partial Class frmOrd_OrdenesDeCompra
    Inherits System.Windows.Forms.Form

    Friend WithEvents ConsultarClientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsultarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PdfStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Imprimir2ToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AuditarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ParametrosToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CorreosToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ReenviarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ReenviarWhatsAppToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents EliminarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RequisiciónToolStripButton1 As System.Windows.Forms.ToolStripButton

    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents chkFac As System.Windows.Forms.CheckBox

End Class
End Namespace
