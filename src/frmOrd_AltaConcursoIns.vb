' Holds the shared state of a Windows Forms form: designer controls such as a toolbar, menus, a
' date picker and picture boxes, plus a set of SQL Server connections, each paired with its own
' command, reader, adapter, dataset and SQL text fields. The form's other partial parts can use
' these fields directly. Decimal fields hold quantities, unit values, VAT and debit/credit totals.
' Boolean flags record whether a lookup found a row. Dispose releases the designer's components
' container before the base form cleans up.
Imports System.Data.SqlClient
Namespace SelraRix
Partial Public Class frmOrd_AltaConcursoIns
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose call, not for finalization, so managed
        ' components are released only then. components stays Nothing when nothing was ever added
        ' to it, hence the check.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs for both True and False so the base Form always releases its handle and child
        ' controls.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets handlers elsewhere in the partial class attach to
    ''' them through Handles clauses. Each field is Nothing until a control is assigned to it.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite its prefix, lblModif is a PictureBox.
    ''' </summary>
    Friend WithEvents lblModif As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Despite its prefix, lblIns is a TextBox, not a Label.
    ''' </summary>
    Friend WithEvents lblIns As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuComent As System.Windows.Forms.MenuItem
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsultarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ParametrosToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' Each connection is created here without a connection string and is not opened. A
    ''' SqlConnection without MARS allows only one open reader at a time, so separate connections
    ''' let several readers stay open together.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeMov As New SqlConnection
    Dim cnnBDOpeIni As New SqlConnection
    Dim cnnBDOpeDoc As New SqlConnection
    Dim cnnBDOpeCdx As New SqlConnection
    Dim cnnBDOpeCdx3 As New SqlConnection
    Dim cnnBDOpeCdxIns As New SqlConnection
    Dim cnnBDOpePorIva As New SqlConnection
    Dim cnnBDOpefolio As New SqlConnection
    ''' <summary>
    ''' Created along with the form, so the instance lives as long as the form does.
    ''' </summary>
    Dim claImpTxt As New claseImporteAtexto

    Dim dapConc As New SqlDataAdapter
    Dim cmdConc As New SqlCommand
    ''' <summary>
    ''' The reader is declared without New, so it is Nothing until a command's ExecuteReader assigns
    ''' it.
    ''' </summary>
    Dim darConc As SqlDataReader
    Dim dasConc As New DataSet
    Dim strConc As String

    Dim cmdMov As New SqlCommand
    Dim darMov As SqlDataReader
    Dim dasMov As New DataSet
    Dim dapMov As New SqlDataAdapter
    Dim strMov As String
    Dim davMov As New DataView
    Dim datMov As New DataTable

    Dim cmdIni As New SqlCommand
    Dim darIni As SqlDataReader
    Dim dasIni As New DataSet
    Dim dapIni As New SqlDataAdapter
    Dim strIni As String
    Dim davIni As New DataView
    Dim datIni As New DataTable

    Dim dapIns As New SqlDataAdapter
    Dim cmdIns As New SqlCommand
    Dim darIns As SqlDataReader
    Dim dasIns As New DataSet
    Dim strIns As String
    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim strCdx As String
    Dim cmdCdx As New SqlCommand
    Dim darCdx As SqlDataReader
    Dim davCdx2 As New DataView
    Dim dapCdx2 As New SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim strCdx2 As String
    Dim cmdCdx2 As New SqlCommand
    Dim darCdx2 As SqlDataReader
    Dim davCdx3 As New DataView
    Dim dapCdx3 As New SqlDataAdapter
    Dim dasCdx3 As New DataSet
    Dim datCdx3 As New DataTable
    Dim strCdx3 As String
    Dim cmdCdx3 As New SqlCommand
    Dim darCdx3 As SqlDataReader
    Dim davCdxIns As New DataView
    Dim dapCdxIns As New SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim datCdxIns As New DataTable
    Dim strCdxIns As String
    Dim cmdCdxIns As New SqlCommand
    Dim darCdxIns As SqlDataReader

    Dim dapOpe As New SqlDataAdapter
    Dim cmdOpe As New SqlCommand
    Dim darOpe As SqlDataReader
    Dim dasOpe As New DataSet
    Dim strOpe As String

    Dim dapDoc As New SqlDataAdapter
    Dim cmdDoc As New SqlCommand
    Dim darDoc As SqlDataReader
    Dim dasDoc As New DataSet
    Dim strDoc As String

    Dim dapCompras As New SqlDataAdapter
    Dim cmdCompras As New SqlCommand
    Dim darCompras As SqlDataReader
    Dim dasCompras As New DataSet
    Dim strCompras As String
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    Dim cmdIva As New SqlCommand
    Dim darIva As SqlDataReader
    Dim dasIva As New DataSet
    Dim dapIva As New SqlDataAdapter
    Dim strIva As String

    Dim cmdPorIva As New SqlCommand
    Dim darPorIva As SqlDataReader
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlDataAdapter
    Dim strPorIva As String

    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String

    ''' <summary>
    ''' In VB.NET all four names share the trailing As clause, so each is a DataRow.
    ''' </summary>
    Dim dr1, dr2, dr3, dr4 As DataRow

    Dim bolExisteDoc As Boolean
    Dim bolNuevoCdx As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteConc As Boolean
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExistePrv As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    ''' <summary>
    ''' All three are Integer and start at 0.
    ''' </summary>
    Dim intI, intReg, intDoc As Integer
    Dim strGrupo, strTemporal, strCiu, strTip, strMon As String
    Dim strClave, strClaveIns As String
    ''' <summary>
    ''' A VB array bound of 10 gives 11 slots, indexes 0 through 10. ctrlSel below works the same
    ''' way.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As CheckBox
    ''' <summary>
    ''' intMax equals the upper bound of MsgErr and ctrlSel. strMax is the same value written with
    ''' three digits, "010".
    ''' </summary>
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    ''' <summary>
    ''' Decimal fields start at 0, so running totals such as decTotSub accumulate from zero unless
    ''' reset.
    ''' </summary>
    Dim decIva, decPiv, decTca As Decimal
    Dim decCan, decUni, decExt, decTotSub, decTotIva, decTotTot, decCto As Decimal
    Dim strTabIva, strTiv, strFechaG As String
    Dim strClaveConc As String
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decIvaIns As Decimal

    Dim strCtaAlm, strCtaIva, strCtaPrv, strCtaPrv2 As String
    Dim strNomAlm, strNomIva, strNomPrv, strNomPrv2 As String
    Dim strPrm, strCta, strNom, strRef, strCon As String
    Dim strAlmacen, strDes, strUni As String
    ''' <summary>
    ''' decDebe and decHaber sit beside decDif, which gives room to keep a debit total, a credit
    ''' total and their difference.
    ''' </summary>
    Dim decDeb, decHab, decDebe, decHaber, decDif As Decimal
    Dim decTipCam As Decimal

    Dim cnnBDCntCdx As New SqlConnection
    Dim strNomCta, strCtaM123, strCtaContab As String
    Dim strDesc, strDescX As String
    Dim strCtaContabAnt, strCtaContabX As String
    Dim strClavePol As String

    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteRegistro As Boolean
    ''' <summary>
    ''' Holds only the start of an EXEC statement. Arguments must be appended to strIncFolio before
    ''' it can run as command text.
    ''' </summary>
    Dim strIncFolio As String = "EXEC dbo.sp_FolioCon "
    Dim cmdFolio As New SqlCommand
    Dim strFolio As String
    Dim intFolio, intFolioCheque As Integer
    ''' <summary>
    ''' The Integer 0 is implicitly converted, so strTipoMov starts as the string "0".
    ''' </summary>
    Dim strTipoMov As String = 0
    Dim intTipMov As Integer = 0
    Dim intAut As Integer
    Dim intJ As Integer

    ''' <summary>
    ''' intMaxOpc matches the upper bound of ctrlMenu, which has 3 slots, indexes 0 through 2.
    ''' </summary>
    Dim intMaxOpc As Integer = 2
    Dim ctrlMenu(2) As MenuItem
    Dim decIni, decEnt, decSal, decCanInvFisicoInicial As Decimal
    Dim decExi As Decimal
    Dim strFiltro, strFilTip, strFilAlm, strFilIns As String
    Dim strNomIns As String
    ''' <summary>
    ''' The instance is created when the form is constructed, before the constructor body runs.
    ''' </summary>
    Private claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Calls InitializeComponent first, so any code added after that call can rely on its work
    ''' being done.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
