' Declares the controls and form-level working state of a Windows Forms window in the SelraRix
' namespace, as one part of a partial class whose other parts supply the layout and behaviour. Two
' DataGrids, each with its own table style and typed columns, present tabular data, while labels,
' a check box, radio buttons, a combo box and date pickers carry single values. The private fields
' pair query strings with SqlDataReader objects and hold filter text, running totals, flags and
' dates. Because all of these fields live on the instance, every event handler in the class shares
' them for as long as the form stays open.
Namespace SelraRix
Partial Public Class frmOrd_ManBorOrdCom
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ErrorProvider displays an error icon with a message beside whichever control it is pointed
    ''' at, so one instance can flag any number of input controls on the form.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' A single ToolTip component serves every control, with the text set per control through
    ''' SetToolTip rather than stored on each control.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' Checked is a plain Boolean here, since a CheckBox stays two-state unless ThreeState is
    ''' turned on.
    ''' </summary>
    Friend WithEvents chkIva As System.Windows.Forms.CheckBox
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons that share a parent container are mutually exclusive, so checking radD clears
    ''' radP and the reverse.
    ''' </summary>
    Friend WithEvents radD As System.Windows.Forms.RadioButton
    Friend WithEvents radP As System.Windows.Forms.RadioButton
    Friend WithEvents lblMon As System.Windows.Forms.Label
    Friend WithEvents lblPrv As System.Windows.Forms.Label
    Friend WithEvents fraMon As System.Windows.Forms.GroupBox
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents lblPorIva As System.Windows.Forms.Label
    ''' <summary>
    ''' Each ContextMenu appears on right-click only once it is assigned to a control's ContextMenu
    ''' property, and WithEvents lets its MenuItem Click events be bound with Handles clauses.
    ''' </summary>
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAlm As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIva As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPrv As System.Windows.Forms.ContextMenu
    Friend WithEvents mncPrv As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltPrv As System.Windows.Forms.MenuItem
    Friend WithEvents lblDom As System.Windows.Forms.Label
    Friend WithEvents lblCiu As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    ''' <summary>
    ''' A DataGridTableStyle takes effect only when its MappingName equals the name of the bound
    ''' table, and each column applies only when its MappingName matches a column name; on a
    ''' mismatch the grid falls back to default columns.
    ''' </summary>
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' Every grid column field in the class, including those of the second table style, is declared
    ''' as DataGridTextBoxColumnNoActiveCell rather than the base text box column type.
    ''' </summary>
    Friend WithEvents Insumo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cantidad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unitario As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Extension As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents TablaIva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Despite their txt, cmb and dtp prefixes, these fields are Labels, so the user can read the
    ''' values they show but cannot type into them.
    ''' </summary>
    Friend WithEvents txtFac As System.Windows.Forms.Label
    Friend WithEvents txtPrv As System.Windows.Forms.Label
    Friend WithEvents txtTabIva As System.Windows.Forms.Label
    Friend WithEvents txtTca As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' grdDoc takes its layout from DataGridTableStyle2, which is separate from the style used by
    ''' grdCdx, so a change to one grid's columns leaves the other untouched.
    ''' </summary>
    Friend WithEvents grdDoc As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' A DateTimePicker always holds a DateTime in Value, and that value includes a time-of-day
    ''' part unless code strips it.
    ''' </summary>
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fecha As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Factura As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Numero As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreProveedor As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Subtotal As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' When nothing is selected, SelectedIndex is -1 and SelectedItem is Nothing, so code that
    ''' reads this combo box has to handle that case.
    ''' </summary>
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblImporteTexto As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label

    ''' <summary>
    ''' On creation, String fields start as Nothing, numeric fields as zero and Boolean fields as
    ''' False, and each form instance keeps its own copy of every one of them.
    ''' </summary>
    Private strSum As String
    Private strFec As String
    ''' <summary>
    ''' A SqlDataReader is forward-only and keeps its connection busy until it is closed. Holding
    ''' readers in fields lets one outlive the method that opened it, so each must be closed before
    ''' its connection runs another command.
    ''' </summary>
    Private darIns As System.Data.SqlClient.SqlDataReader
    Private strIns As String
    Private strCdx As String
    Private darCdx As System.Data.SqlClient.SqlDataReader
    Private strCdx2 As String
    Private darCdx2 As System.Data.SqlClient.SqlDataReader
    Private strCoc As String
    Private darCoc As System.Data.SqlClient.SqlDataReader
    Private strAud As String
    Private darAud As System.Data.SqlClient.SqlDataReader
    Private strCdxIns As String
    Private darCdxIns As System.Data.SqlClient.SqlDataReader
    Private darAlm As System.Data.SqlClient.SqlDataReader
    Private strAlm As String
    Private darAge As System.Data.SqlClient.SqlDataReader
    Private strAge As String
    Private strDoc As String
    Private darDoc As System.Data.SqlClient.SqlDataReader
    Private strDoc2 As String
    Private darCompras As System.Data.SqlClient.SqlDataReader
    Private strCompras As String
    Private darCiudades As System.Data.SqlClient.SqlDataReader
    Private strCiudades As String
    Private strDatos As String
    Private darIva As System.Data.SqlClient.SqlDataReader
    Private strIva As String
    Private darPorIva As System.Data.SqlClient.SqlDataReader
    Private strPorIva As String
    Private darProveedores As System.Data.SqlClient.SqlDataReader
    Private strProveedores As String
    Private darSel As System.Data.SqlClient.SqlDataReader
    Private strSel As String
    Private darGpo As System.Data.SqlClient.SqlDataReader
    Private strGpo As String
    Private strFolio As String
    Private intFolio As Integer
    Private intFolioCheque As Integer
    ''' <summary>
    ''' These flags all begin as False, so any check on them before assignment behaves as though the
    ''' tested condition was not met.
    ''' </summary>
    Private bolExisteDoc As Boolean
    Private bolNuevoCdx As Boolean
    Private bolSur As Boolean
    Private bolErrCnx As Boolean
    Private bolError As Boolean
    Private bolExisteAlm As Boolean
    Private bolExisteIva As Boolean
    Private bolExistePrv As Boolean
    Private bolExisteIns As Boolean
    Private bolExisteCiu As Boolean
    Private bolExistePed As Boolean
    Private bolExisteAge As Boolean
    Private intMensaje As Integer
    Private intSta As Integer
    Private intKont As Integer
    ''' <summary>
    ''' Declared as Object, so whatever is assigned to it is boxed, and its real type is known only
    ''' at run time.
    ''' </summary>
    Private Respuesta As Object
    Private intI As Integer
    Private intJ As Integer
    Private intReg As Integer
    Private intDoc As Integer
    Private strGrupo As String
    Private strTemporal As String
    Private strCiu As String
    Private strTip As String
    Private strMon As String
    Private strClave As String
    Private strClaveIns As String
    Private strSta As String
    ''' <summary>
    ''' Decimal keeps exact base-10 values: adding 0.1 and 0.2 gives exactly 0.3, whereas Double
    ''' gives 0.30000000000000004, so totals built from these fields do not drift.
    ''' </summary>
    Private decIva As Decimal
    Private decPiv As Decimal
    Private decTca As Decimal
    Private decCan As Decimal
    Private decUni As Decimal
    Private decExt As Decimal
    Private decTotSub As Decimal
    Private decTotIva As Decimal
    Private decTotTot As Decimal
    Private decCto As Decimal
    Private decSur As Decimal
    Private strTabIva As String
    Private strTiv As String
    Private strFol As String
    Private strNomAlm As String
    Private decPorIva As Decimal
    Private decTem As Decimal
    Private decSub As Decimal
    Private DecTipCam As Decimal
    Private decTotal As Decimal
    ''' <summary>
    ''' Each DataRow belongs to the single DataTable that created it; to place one in a different
    ''' table it has to go through ImportRow or be copied value by value.
    ''' </summary>
    Private dr1 As System.Data.DataRow
    Private dr2 As System.Data.DataRow
    Private dr3 As System.Data.DataRow
    Private strFilNombre As String
    Private strFilTipo As String
    Private strFilFecha As String
    Private strFilFac As String
    Private strFilSta As String
    Private strFiltro As String
    Private strMsg As String
    Private strFecOco As String
    Private strFilOrdReq As String
    Private strFechaIni As String
    Private strFechaFin As String
    Private strFecha1 As String
    Private strFecha2 As String
    Private strEdo As String
    Private strFilNum As String
    Private strFilSfa As String
    Private strFilAlm As String
    Private strFilAge As String
    ''' <summary>
    ''' Date is a value type, so these fields can never be Nothing; until they are assigned they
    ''' hold the type's minimum value.
    ''' </summary>
    Private datFecha1 As Date
    Private datFecha2 As Date
    Private datFecha As Date
    Private strNum As String
    Private strNom As String
    Private strSfa As String
    Private strAno As String
    Private strSistema As String
    Private strcnnBDOpeSvrCorp As String
    Private strNomAge As String
    Private strClaveP As String
    Private strCC As String
    Private staFac As String
    Private strFechaG As String
    Private strFechaG2 As String
    Private strCveIns As String
    Private strTxt As String
    Private strOrdCom As String
    Private strOrdPor As String
    Private strAgeX As String
    Private strDesEsp As String
    Private strDesLey As String
    Private strFechaEntG As String
    Private strHorEnt As String
    Private decAnt As Decimal
    Private decFem As Decimal
    Private strCveAge As String
    Private strCveAlm As String

End Class
End Namespace
