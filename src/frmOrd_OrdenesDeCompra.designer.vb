Namespace SelraRix
Partial Class frmOrd_OrdenesDeCompra
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "

    Friend WithEvents mncPrv As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltPrv As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDom As System.Windows.Forms.Label
    Friend WithEvents lblCiu As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIns As System.Windows.Forms.MenuItem
    Friend WithEvents btnLimpiar As System.Windows.Forms.Button
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCom As System.Windows.Forms.MenuItem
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
    Friend WithEvents mnuConFacDet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConFacRes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuModFacCom As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConOrdCom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuModOrdCom As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAlm As System.Windows.Forms.TextBox
    Friend WithEvents lblExiTit As System.Windows.Forms.Label
    Friend WithEvents lblExi As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents InsO As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesO As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CanO As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UniO As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitO As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtO As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IvaO As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents mnuConAgr As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents picOrdCom As System.Windows.Forms.PictureBox
    Friend WithEvents lblIns As System.Windows.Forms.TextBox
    Friend WithEvents picReq As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents mnuOrdCom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBorrar As System.Windows.Forms.MenuItem
    Friend WithEvents fraOrAgeOrd As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents cmnuAge As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuConAge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAltAge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fraOc As System.Windows.Forms.GroupBox
    Friend WithEvents FraPenFac As System.Windows.Forms.GroupBox
    Friend WithEvents lblHs As System.Windows.Forms.Label
    Friend WithEvents lblOcPen As System.Windows.Forms.Label
    Friend WithEvents lblOc As System.Windows.Forms.Label
    Friend WithEvents lblTitOc As System.Windows.Forms.Label
    Friend WithEvents cmsConReq As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarRequisicionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fraMax As System.Windows.Forms.GroupBox
    Friend WithEvents chkMinMax As System.Windows.Forms.RadioButton
    Friend WithEvents chkMaxInv As System.Windows.Forms.RadioButton
    Friend WithEvents lblPre As System.Windows.Forms.Label
    Friend WithEvents lblPrePen As System.Windows.Forms.Label
    Friend WithEvents cmnuConPre As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarPreupuestosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtHoj As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtIdeCli As System.Windows.Forms.TextBox
    Friend WithEvents cmsConCli As System.Windows.Forms.ContextMenuStrip
#End Region

End Class
End Namespace
