' Declares the state of a Windows Forms form: its designer-created controls and a large set of
' form-level fields. The fields include SQL Server connections and, for each query, a group of
' string, SqlCommand, SqlDataReader, SqlDataAdapter, DataSet, DataTable and DataView fields that
' share a suffix. There are also Boolean flags, Integer counters, Decimal amounts and strings. All
' are instance fields, so every method of the form shares them and a value left by one step stays
' until it is reassigned. Nothing in these declarations initializes them, so references start as
' Nothing, numbers as zero and flags as False. Option Explicit On makes any undeclared name a
' compile error.
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.IO

Namespace SelraRix
Partial Public Class frmOrd_OrdenesDeCompra
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' An ErrorProvider shows an icon and message beside a control through SetError, and the mark
    ''' stays until SetError is called again for that same control. WithEvents lets methods attach
    ''' to these controls with Handles clauses.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' A single ToolTip serves any number of controls, with the text for each assigned through
    ''' SetToolTip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' Value is a DateTime that carries a time of day, so comparing it with a stored date also
    ''' compares the time unless its Date part is taken.
    ''' </summary>
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents txtTipIns As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblUni As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' SelectedIndex is -1 while no item is chosen, so reading SelectedItem at that point yields
    ''' Nothing.
    ''' </summary>
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' CheckedChanged fires when Checked is set from code as well as from a user click, so handlers
    ''' run during programmatic resets too.
    ''' </summary>
    Friend WithEvents chkIva As System.Windows.Forms.CheckBox
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' RadioButtons that share a parent container are mutually exclusive, so setting Checked on one
    ''' clears the others in that container.
    ''' </summary>
    Friend WithEvents radD As System.Windows.Forms.RadioButton
    Friend WithEvents radP As System.Windows.Forms.RadioButton
    Friend WithEvents lblMon As System.Windows.Forms.Label
    Friend WithEvents lblPrv As System.Windows.Forms.Label
    Friend WithEvents fraMon As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Text here is a string, so converting it with Decimal.Parse throws FormatException on blank
    ''' or non-numeric input, while Decimal.TryParse returns False instead.
    ''' </summary>
    Friend WithEvents txtCan As System.Windows.Forms.TextBox
    Friend WithEvents txtUni As System.Windows.Forms.TextBox
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents lblPorIva As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A ContextMenu appears only after it is assigned to a control's ContextMenu property, and
    ''' each MenuItem reports a choice through its Click event.
    ''' </summary>
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAlm As System.Windows.Forms.MenuItem
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents txtTabIva As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIva As System.Windows.Forms.MenuItem
    Friend WithEvents txtFac As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtPrv As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents cmnuPrv As System.Windows.Forms.ContextMenu

#Region "Declara Variables"

    ''' <summary>
    ''' These connections are separate objects, and none is opened by its declaration. A
    ''' SqlConnection allows only one open SqlDataReader at a time unless MARS is enabled, so
    ''' readers that must stay open together need different connections from this set.
    ''' SqlDataAdapter.Fill opens a closed connection itself and closes it again afterwards.
    ''' </summary>
    Dim cnnBDOpe As SqlClient.SqlConnection
    Dim cnnBDOct As SqlClient.SqlConnection
    Dim cnnBDOpeAge As SqlClient.SqlConnection
    Dim cnnBDOpeAud As SqlClient.SqlConnection
    Dim cnnBDOpeExi As SqlClient.SqlConnection
    Dim cnnBDOpePrv As SqlClient.SqlConnection
    Dim cnnBDOpeMov As SqlClient.SqlConnection
    Dim cnnBDOpeIni As SqlClient.SqlConnection
    Dim cnnBDOpeCom As SqlClient.SqlConnection
    Dim cnnBDOpeDoc As SqlClient.SqlConnection
    Dim cnnBDOpeCdx As SqlClient.SqlConnection
    Dim cnnBDOpeCdx3 As SqlClient.SqlConnection
    Dim cnnBDOpeCdxIns As SqlClient.SqlConnection
    Dim cnnBDOpePorIva As SqlClient.SqlConnection
    Dim cnnBDOpefolio As SqlClient.SqlConnection
    Dim cnnBDOpePre As SqlClient.SqlConnection
    Dim cnnBDOpeCli As SqlClient.SqlConnection
    Dim cnnBDOpeIfi As SqlClient.SqlConnection
    Dim cnnBDOpe2 As SqlClient.SqlConnection
    Dim cnnBDOpeIns As SqlClient.SqlConnection
    Dim cnnBDOpeCto As SqlClient.SqlConnection
    Dim claImpTxt As claseImporteAtexto
    ''' <summary>
    ''' A Process started through Process.Start holds an operating-system handle until it is
    ''' disposed.
    ''' </summary>
    Dim proProc As Process
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user accepts a file, and OpenFile then
    ''' returns a read-only Stream for the chosen file.
    ''' </summary>
    Dim opfExplorador As OpenFileDialog
    ''' <summary>
    ''' A Stream keeps its file open until Close or Dispose is called, so the file stays locked
    ''' while this field holds an open stream.
    ''' </summary>
    Dim stmRuta As Stream
    Dim dapCnt As SqlClient.SqlDataAdapter
    Dim dasCnt As DataSet
    ''' <summary>
    ''' A SqlDataReader is forward-only and keeps its connection busy until it is closed, so the
    ''' reader must be closed before that connection runs another command.
    ''' </summary>
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As SqlClient.SqlCommand
    ''' <summary>
    ''' A DataView does not copy rows: RowFilter and Sort only change which rows of the underlying
    ''' DataTable it exposes, and edits made through it change that table.
    ''' </summary>
    Dim davCnt As DataView
    Dim strCnt As String

    Dim dapIfi As SqlClient.SqlDataAdapter
    Dim cmdIfi As SqlClient.SqlCommand
    Dim darIfi As SqlClient.SqlDataReader
    Dim dasIfi As DataSet
    Dim strIfi As String

    Dim dapCli As SqlClient.SqlDataAdapter
    Dim cmdCli As SqlClient.SqlCommand
    Dim darCli As SqlClient.SqlDataReader
    Dim dasCli As DataSet
    Dim strCli As String

    Dim dapOc As SqlClient.SqlDataAdapter
    Dim cmdOc As SqlClient.SqlCommand
    Dim darOc As SqlClient.SqlDataReader
    Dim dasOc As DataSet
    Dim davOc As DataView
    ''' <summary>
    ''' A DataTable filled through an adapter keeps its rows in memory after the connection closes,
    ''' until Clear is called or it is filled again.
    ''' </summary>
    Dim datOc As DataTable
    Dim strOc As String

    Dim cmdSum As SqlClient.SqlCommand
    Dim strSum As String

    Dim cmdMov As SqlClient.SqlCommand
    Dim darMov As SqlClient.SqlDataReader
    Dim dasMov As DataSet
    Dim dapMov As SqlClient.SqlDataAdapter
    Dim strMov As String
    Dim davMov As DataView
    Dim datMov As DataTable

    Dim dapZon As SqlClient.SqlDataAdapter
    Dim cmdZon As SqlClient.SqlCommand
    Dim darZon As SqlClient.SqlDataReader
    Dim dasZon As DataSet
    Dim strZon As String

    Dim cmdAge As SqlClient.SqlCommand
    Dim darAge As SqlClient.SqlDataReader
    Dim dasAge As DataSet
    Dim dapAge As SqlClient.SqlDataAdapter
    Dim strAge As String

    Dim davPre As DataView
    Dim dapPre As SqlClient.SqlDataAdapter
    Dim dasPre As DataSet
    Dim datPre As DataTable
    Dim strPre As String
    Dim cmdPre As SqlClient.SqlCommand
    Dim darPre As SqlClient.SqlDataReader

    Dim cmdIni As SqlClient.SqlCommand
    Dim darIni As SqlClient.SqlDataReader
    Dim dasIni As DataSet
    Dim dapIni As SqlClient.SqlDataAdapter
    Dim strIni As String
    Dim davIni As DataView
    Dim datIni As DataTable

    Dim dapIns As SqlClient.SqlDataAdapter
    Dim cmdIns As SqlClient.SqlCommand
    Dim darIns As SqlClient.SqlDataReader
    Dim dasIns As DataSet
    Dim strIns As String

    Dim davCdx As DataView
    Dim dapCdx As SqlClient.SqlDataAdapter
    Dim dasCdx As DataSet
    Dim datCdx As DataTable
    Dim strCdx As String
    Dim cmdCdx As SqlClient.SqlCommand
    Dim darCdx As SqlClient.SqlDataReader

    Dim davCdx2 As DataView
    Dim dapCdx2 As SqlClient.SqlDataAdapter
    Dim dasCdx2 As DataSet
    Dim datCdx2 As DataTable
    Dim strCdx2 As String
    Dim cmdCdx2 As SqlClient.SqlCommand
    Dim darCdx2 As SqlClient.SqlDataReader

    Dim davCdx3 As DataView
    Dim dapCdx3 As SqlClient.SqlDataAdapter
    Dim dasCdx3 As DataSet
    Dim datCdx3 As DataTable
    Dim strCdx3 As String
    Dim cmdCdx3 As SqlClient.SqlCommand
    Dim darCdx3 As SqlClient.SqlDataReader

    Dim davAud As DataView
    Dim dapAud As SqlClient.SqlDataAdapter
    Dim dasAud As DataSet
    Dim datAud As DataTable
    Dim strAud As String
    Dim cmdAud As SqlClient.SqlCommand
    Dim darAud As SqlClient.SqlDataReader

    Dim davCdxIns As DataView
    Dim dapCdxIns As SqlClient.SqlDataAdapter
    Dim dasCdxIns As DataSet
    Dim datCdxIns As DataTable
    Dim strCdxIns As String
    Dim cmdCdxIns As SqlClient.SqlCommand
    Dim darCdxIns As SqlClient.SqlDataReader

    Dim dapAlm As SqlClient.SqlDataAdapter
    Dim cmdAlm As SqlClient.SqlCommand
    Dim darAlm As SqlClient.SqlDataReader
    Dim dasAlm As DataSet
    Dim strAlm As String

    Dim dapOpe As SqlClient.SqlDataAdapter
    Dim cmdOpe As SqlClient.SqlCommand
    Dim darOpe As SqlClient.SqlDataReader
    Dim dasOpe As DataSet
    Dim strOpe As String

    Dim dapOct As SqlClient.SqlDataAdapter
    Dim cmdOct As SqlClient.SqlCommand
    Dim darOct As SqlClient.SqlDataReader
    Dim dasOct As DataSet
    Dim davOct As DataView
    Dim strOct As String

    Dim dapOpeExi As SqlClient.SqlDataAdapter
    Dim cmdOpeExi As SqlClient.SqlCommand
    Dim darOpeExi As SqlClient.SqlDataReader
    Dim dasOpeExi As DataSet
    Dim strOpeExi As String

    Dim dapDoc As SqlClient.SqlDataAdapter
    Dim cmdDoc As SqlClient.SqlCommand
    Dim darDoc As SqlClient.SqlDataReader
    Dim dasDoc As DataSet
    Dim strDoc As String

    Dim dapCompras As SqlClient.SqlDataAdapter
    Dim cmdCompras As SqlClient.SqlCommand
    Dim darCompras As SqlClient.SqlDataReader
    Dim dasCompras As DataSet
    Dim strCompras As String

    Dim dapCiudades As SqlClient.SqlDataAdapter
    Dim darCiudades As SqlClient.SqlDataReader
    Dim cmdCiudades As SqlClient.SqlCommand
    Dim strCiudades As String
    Dim strDatos As String
    Dim cmdDatos As SqlClient.SqlCommand

    Dim cmdIva As SqlClient.SqlCommand
    Dim darIva As SqlClient.SqlDataReader
    Dim dasIva As DataSet
    Dim dapIva As SqlClient.SqlDataAdapter
    Dim strIva As String

    Dim cmdPorIva As SqlClient.SqlCommand
    Dim darPorIva As SqlClient.SqlDataReader
    Dim dasPorIva As DataSet
    Dim dapPorIva As SqlClient.SqlDataAdapter
    Dim strPorIva As String

    Dim dapProveedores As SqlClient.SqlDataAdapter
    Dim cmdProveedores As SqlClient.SqlCommand
    Dim darProveedores As SqlClient.SqlDataReader
    Dim dasProveedores As DataSet
    Dim strProveedores As String
    Dim dapSel As SqlClient.SqlDataAdapter
    Dim cmdSel As SqlClient.SqlCommand
    Dim darSel As SqlClient.SqlDataReader
    Dim dasSel As DataSet
    Dim datSel As DataTable
    Dim davSel As DataView
    Dim strSel As String

    Dim dapGpo As SqlClient.SqlDataAdapter
    Dim cmdGpo As SqlClient.SqlCommand
    Dim darGpo As SqlClient.SqlDataReader
    Dim dasGpo As DataSet
    Dim strGpo As String

    ''' <summary>
    ''' A DataRow field points into a table. After the row is deleted, reading its columns throws
    ''' DeletedRowInaccessibleException, and after the row is removed, its RowState is Detached.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim dr3 As DataRow
    Dim dr4 As DataRow

    ''' <summary>
    ''' As instance fields, these flags keep their last value between calls, so a check that sets
    ''' one only on success has to reset it first or it will report the previous outcome.
    ''' </summary>
    Dim bolExisteDoc As Boolean
    Dim bolNuevoCdx As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteZon As Boolean
    Dim bolImp As Boolean
    Dim bolExistePed As Boolean
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean

    ''' <summary>
    ''' Visual Basic checks Integer overflow by default, so adding past Integer.MaxValue throws
    ''' OverflowException instead of wrapping to a negative number.
    ''' </summary>
    Dim intMensaje As Integer
    Dim intI As Integer
    Dim intReg As Integer
    Dim intDoc As Integer
    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String
    Dim strMon As String
    Dim strClave As String
    Dim strClaveIns As String
    Dim strZona As String
    ''' <summary>
    ''' The array is Nothing until ReDim sizes it, so indexing it before then throws
    ''' NullReferenceException.
    ''' </summary>
    Dim MsgErr() As String
    Dim strZfac As String

    ''' <summary>
    ''' ReDim without Preserve discards any CheckBox references already stored, and each array slot
    ''' is Nothing until a control is assigned to it.
    ''' </summary>
    Dim ctrlSel() As CheckBox
    Dim intMax As Integer
    Dim strMax As String
    ''' <summary>
    ''' Decimal arithmetic is exact in base 10, so 0.1D + 0.2D gives exactly 0.3D, and a result
    ''' outside the Decimal range throws OverflowException. Math.Round on a Decimal rounds halves to
    ''' even by default, so Math.Round(2.5D) gives 2 and Math.Round(3.5D) gives 4.
    ''' </summary>
    Dim decIva As Decimal
    Dim decPiv As Decimal
    Dim decTca As Decimal
    Dim decCan As Decimal
    Dim decUni As Decimal
    Dim decExt As Decimal
    Dim decTotSub As Decimal
    Dim decTotIva As Decimal
    Dim decTotTot As Decimal
    Dim decCto As Decimal
    Dim strTabIva As String
    Dim strTiv As String
    Dim strFechaG As String
    Dim strFechaG2 As String
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decIvaIns As Decimal

    Dim strCtaAlm As String
    Dim strCtaIva As String
    Dim strCtaPrv As String
    Dim strCtaPrv2 As String
    Dim strNomAlm As String
    Dim strNomIva As String
    Dim strNomPrv As String
    Dim strNomPrv2 As String
    Dim strPrm As String
    Dim strIvaZon As String
    Dim staFac As String
    Dim strNomAge As String

    Dim strCta As String
    Dim strNom As String
    Dim strRef As String
    Dim strCon As String

    ''' <summary>
    ''' Like every Decimal field here, these start at zero, so running totals built on them must be
    ''' reset before a new pass or they carry over the previous sum.
    ''' </summary>
    Dim decDeb As Decimal
    Dim decHab As Decimal

    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decDif As Decimal
    Dim decTipCam As Decimal

    ''' <summary>
    ''' This second group of connections follows the same rule as the first: each one carries at
    ''' most one open reader at a time without MARS.
    ''' </summary>
    Dim cnnBDCnt As SqlClient.SqlConnection
    Dim cnnBDCnt2 As SqlClient.SqlConnection
    Dim cnnBDCntCdx As SqlClient.SqlConnection
    Dim cnnBDCntNomCta As SqlClient.SqlConnection
    Dim cnnBDCntfolio As SqlClient.SqlConnection
    ''' <summary>
    ''' Despite its prefix, this field is declared as a SqlConnection and not as a SqlCommand, so it
    ''' offers connection members only.
    ''' </summary>
    Dim cmdNomCta As SqlClient.SqlConnection

    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim strCtaContab As String
    Dim strDesc As String
    Dim strDescX As String
    Dim strCtaContabAnt As String
    Dim strCtaContabX As String
    Dim strClavePol As String
    Dim strDes As String
    Dim strUni As String
    Dim strArch As String
    Dim strLinea As String
    Dim strCveCliLoc As String
    Dim strCveIns As String
    Dim strClaveP As String

    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteRegistro As Boolean

    Dim dapCuenta As SqlClient.SqlDataAdapter
    Dim cmdCuenta As SqlClient.SqlCommand
    Dim darCuenta As SqlClient.SqlDataReader
    Dim strCuenta As String

    Dim dapDoc2 As SqlClient.SqlDataAdapter
    Dim cmdDoc2 As SqlClient.SqlCommand
    Dim darDoc2 As SqlClient.SqlDataReader
    Dim dasDoc2 As DataSet
    Dim davDoc2 As DataView
    Dim strDoc2 As String

    Dim dapPol As SqlClient.SqlDataAdapter
    Dim cmdPol As SqlClient.SqlCommand
    Dim darPol As SqlClient.SqlDataReader
    Dim strPol As String

    Dim dapNivInf As SqlClient.SqlDataAdapter
    Dim cmdNivInf As SqlClient.SqlCommand
    Dim darNivInf As SqlClient.SqlDataReader
    Dim strNivInf As String

    ''' <summary>
    ''' intFolio and intFolioCheque are Integers, so any value parsed into them from text must fit
    ''' the Integer range or conversion throws OverflowException.
    ''' </summary>
    Dim strIncFolio As String
    Dim cmdFolio As SqlClient.SqlCommand
    Dim strFolio As String
    Dim intFolio As Integer
    Dim intFolioCheque As Integer
    Dim strTipoMov As String
    Dim intTipMov As Integer

    Dim intAut As Integer
    Dim intJ As Integer
    Dim intMaxOpc As Integer
    ''' <summary>
    ''' This MenuItem array is Nothing until it is sized, and a MenuItem stored in it appears on
    ''' screen only once it is added to a menu's MenuItems collection.
    ''' </summary>
    Dim ctrlMenu() As System.Windows.Forms.MenuItem
    Dim decIni As Decimal
    Dim decEnt As Decimal
    Dim decSal As Decimal
    Dim decCanInvFisicoInicial As Decimal
    Dim decExi As Decimal
    Dim strFiltro As String
    Dim strFilTip As String
    Dim strFilAlm As String
    Dim strFilIns As String
    Dim strClaveMov As String

    Dim claRegSeg As claseRegistraSeguridad

    ''' <summary>
    ''' These flags also start as False and keep whatever value was last assigned between calls.
    ''' </summary>
    Dim bolInter As Boolean
    Dim bolSsl As Boolean
    Dim bolErrCnx As Boolean
    Dim bolExisteAge As Boolean

    Dim strPath1 As String
    Dim strEmail1 As String
    Dim strEmaGrl As String
    Dim strEmaZon As String
    Dim strEmailX As String
    Dim strEmail2 As String
    Dim strAsunto As String
    Dim strFec As String
    Dim strMensaje As String
    Dim intSsl As Integer

    Dim strOrdCom As String
    Dim strOrdPor As String
    Dim strAgeX As String
    Dim strDesEsp As String
    Dim strDesLey As String

    Dim strFechaEntG As String
    Dim strHorEnt As String
    Dim strcnnBDOpeSvrCorp As String

    Dim strCC As String
    Dim strTxt As String
    Dim strPdf As String
    Dim strAno As String
    Dim strPF As String
    Dim strRep As String
    Dim strNum As String
    Dim strNomIns As String
    Dim decAnt As Decimal
    Dim decSur As Decimal
    Dim decMin As Decimal
    Dim decMax As Decimal
    ''' <summary>
    ''' An unassigned Date, or one set to Nothing, holds DateTime.MinValue, so that value and not
    ''' Nothing marks a date that was never set.
    ''' </summary>
    Dim datFec As Date
    Dim datFecPre As Date
    ''' <summary>
    ''' Like proProc, this Process keeps its handle until disposed, and HasExited reports whether
    ''' the started program has finished.
    ''' </summary>
    Dim proLoc As Process
    Dim strDirUti As String
    Dim strPathDocs As String
    ''' <summary>
    ''' bLoad starts as False like every Boolean field, and changing it has no effect on any event
    ''' until code reads it.
    ''' </summary>
    Dim bLoad As Boolean
    Dim strCveAge As String
    Dim strCveAlm As String
    Dim strFac As String
    Dim strFilSta As String
    Dim strFilNum As String
    Dim strAnoPre As String
    Dim strNomCli As String
    Dim strCveIdeCliOri As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strFilFecha As String
    Dim strNomGpo As String
    Dim strRfc As String
    Dim strMsgLog As String
    Dim strUco As String
    Dim strUem As String
    Dim strTel As String
    Dim decCanEntIni As Decimal
    Dim decCanSalIni As Decimal
    Dim decInvFisMes As Decimal
    Dim decFem As Decimal
    Dim decEmp As Decimal
    ''' <summary>
    ''' Private here has the same effect as Dim at class level, and Int32 is the same type as
    ''' Integer.
    ''' </summary>
    Private intMes As Int32
    Private intDia As Int32
    ''' <summary>
    ''' A ReadOnlyCollection wraps an existing list: later changes to that list show through it,
    ''' while Add called through its IList interface throws NotSupportedException.
    ''' </summary>
    Dim scKont As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
    Dim intKont As Integer
    Dim intK As Integer
    Dim intS As Integer
    Dim intTip As Integer
    Dim intMet As Integer
    Dim intA As Integer
    Dim bolStaErr As Boolean
    Dim bolErrInt As Boolean
    ''' <summary>
    ''' This String array is Nothing until it is assigned, for example from String.Split, whose
    ''' result always holds at least one element.
    ''' </summary>
    Dim strDia() As String

#End Region

End Class
End Namespace
