' Holds the construction, disposal and per-instance state of a Windows Forms dialog. The
' constructor builds the base form first and then its controls, and Dispose releases the component
' container before handing off to the base form. The remaining fields fall into parallel groups of
' ADO.NET objects; each group shares a name suffix and pairs a command, a reader, an adapter, a
' dataset and a query string, sometimes with a view and a table. Separate SqlConnection instances,
' flags, counters and decimal accumulators sit alongside them. All fields are instance members, so
' two open copies of the dialog share none of these objects.
Imports System.Data.SqlClient
Namespace SelraRix
Partial Public Class frmOrd_AltaCotiza
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The base Form must be constructed before InitializeComponent runs, because the controls it
    ''' creates are added to the already-built form.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call (disposing True); on
        ' the finalizer path they may already be collected, so they are left alone.
        If disposing Then
            ' components stays Nothing when the form owns no container-managed components, so the
            ' check avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs on both paths, so the form's window handle and child controls are
        ' released either way.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls through Handles clauses; Friend
    ''' keeps them reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
#End Region

    ''' <summary>
    ''' Each connection is a distinct object created without a connection string, so one must be
    ''' assigned before Open. Without MARS, an open SqlDataReader keeps its connection busy, so
    ''' separate connections let several readers stay open at once.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cnnBDOpePrv As New SqlConnection
    Private cnnBDOpeConCdx As New SqlConnection
    Private cnnBDOpeCot As New SqlConnection
    Private cnnBDOpeMov As New SqlConnection
    Private cnnBDOpeIni As New SqlConnection
    Private cnnBDOpeCdx As New SqlConnection
    Private cnnBDOpeCdx3 As New SqlConnection
    Private cnnBDOpeCdxIns As New SqlConnection
    Private cnnBDOpePorIva As New SqlConnection
    Private claImpTxt As New claseImporteAtexto

    ''' <summary>
    ''' Within a group, the command, adapter and dataset are created up front, while the reader
    ''' starts as Nothing because SqlDataReader has no public constructor and exists only once
    ''' ExecuteReader returns it.
    ''' </summary>
    Private cmdMov As New SqlCommand
    Private darMov As SqlDataReader
    Private dasMov As New DataSet
    Private dapMov As New SqlDataAdapter
    Private strMov As String
    Private davMov As New DataView
    Private datMov As New DataTable

    Private cmdIni As New SqlCommand
    Private darIni As SqlDataReader
    Private dasIni As New DataSet
    Private dapIni As New SqlDataAdapter
    Private strIni As String
    Private davIni As New DataView
    Private datIni As New DataTable

    Private davConCdx As New DataView
    Private dapConCdx As New SqlDataAdapter
    Private dasConCdx As New DataSet
    Private datConCdx As New DataTable
    Private strConCdx As String
    Private cmdConCdx As New SqlCommand
    Private darConCdx As SqlDataReader

    Private dapIns As New SqlDataAdapter
    Private cmdIns As New SqlCommand
    Private darIns As SqlDataReader
    Private dasIns As New DataSet
    Private strIns As String

    Private dapPrv As New SqlDataAdapter
    Private cmdPrv As New SqlCommand
    Private darPrv As SqlDataReader
    Private dasPrv As New DataSet
    Private strPrv As String

    Private dapCot As New SqlDataAdapter
    Private cmdCot As New SqlCommand
    Private darCot As SqlDataReader
    Private dasCot As New DataSet
    Private strCot As String

    Private dapConc As New SqlDataAdapter
    Private cmdConc As New SqlCommand
    Private darConc As SqlDataReader
    Private dasConc As New DataSet
    Private strConc As String

    Private davCdx As New DataView
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String
    Private cmdCdx As New SqlCommand
    Private darCdx As SqlDataReader

    Private davCdx3 As New DataView
    Private dapCdx3 As New SqlDataAdapter
    Private dasCdx3 As New DataSet
    Private datCdx3 As New DataTable
    Private strCdx3 As String
    Private cmdCdx3 As New SqlCommand
    Private darCdx3 As SqlDataReader

    Private davCdxIns As New DataView
    Private dapCdxIns As New SqlDataAdapter
    Private dasCdxIns As New DataSet
    Private datCdxIns As New DataTable
    Private strCdxIns As String
    Private cmdCdxIns As New SqlCommand
    Private darCdxIns As SqlDataReader

    Private dapCompras As New SqlDataAdapter
    Private cmdCompras As New SqlCommand
    Private darCompras As SqlDataReader
    Private dasCompras As New DataSet
    Private strCompras As String

    Private strDatos As String
    Private cmdDatos As New SqlCommand

    Private cmdIva As New SqlCommand
    Private darIva As SqlDataReader
    Private dasIva As New DataSet
    Private dapIva As New SqlDataAdapter
    Private strIva As String

    Private cmdPorIva As New SqlCommand
    Private darPorIva As SqlDataReader
    Private dasPorIva As New DataSet
    Private dapPorIva As New SqlDataAdapter
    Private strPorIva As String

    ''' <summary>
    ''' These rows start as Nothing and hold no row until one is assigned.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private dr3 As DataRow
    Private dr4 As DataRow

    ''' <summary>
    ''' Boolean fields default to False, except bolLoad, which starts True and can tell code running
    ''' during initial load apart from later calls.
    ''' </summary>
    Private bolExisteDoc As Boolean
    Private bolNuevoCdx As Boolean
    Private bolExisteGpo As Boolean
    Private bolError As Boolean
    Private bolExisteAlm As Boolean
    Private bolExisteIva As Boolean
    Private bolExistePrv As Boolean
    Private bolExisteIns As Boolean
    Private bolExisteCiu As Boolean
    Private bolExisteConc As Boolean
    Private bolExisteCot As Boolean
    Private bolLoad As Boolean = True

    ''' <summary>
    ''' Numeric fields start at 0 and string fields at Nothing, so code that reads them before
    ''' assigning them sees those defaults, not empty strings.
    ''' </summary>
    Private intMensaje As Integer
    Private Respuesta As Object
    Private intI As Integer
    Private intReg As Integer
    Private intDoc As Integer
    Private strGrupo As String
    Private strTemporal As String
    Private strCiu As String
    Private strTip As String
    Private strMon As String
    Private strClave As String
    Private strClaveIns As String
    Private strClaveCot As String
    ''' <summary>
    ''' A VB array is declared with its upper bound, so MsgErr holds 11 slots, indexed 0 through 10.
    ''' </summary>
    Private MsgErr(10) As String
    Private strZfac As String = "ZFACTURA"
    ''' <summary>
    ''' Like MsgErr, ctrlSel has 11 slots, 0 through 10, and intMax equals that upper bound, so a
    ''' loop from 0 or 1 to intMax stays within the array.
    ''' </summary>
    Private ctrlSel(10) As System.Windows.Forms.CheckBox
    Private intMax As Integer = 10
    ''' <summary>
    ''' This is intMax written as three zero-padded digits; if the two are used together, changing
    ''' one requires changing the other.
    ''' </summary>
    Private strMax As String = "010"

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
    Private strTabIva As String
    Private strTiv As String
    Private strFechaG As String
    Private decPorIva As Decimal
    Private decTem As Decimal
    Private decIvaIns As Decimal

    Private strCtaAlm As String
    Private strCtaIva As String
    Private strCtaPrv As String
    Private strCtaPrv2 As String
    Private strNomAlm As String
    Private strNomIva As String
    Private strNomPrv As String
    Private strNomPrv2 As String
    Private strPrm As String
    Private strClaveConc As String
    Private strCnf As String
    Private strCta As String
    Private strNom As String
    Private strRef As String
    Private strFechaG3 As String
    Private strFechaG4 As String
    Private strCon As String
    Private strAlmacen As String
    Private strDes As String
    Private strUni As String

    Private decDeb As Decimal
    Private decHab As Decimal
    Private decDebe As Decimal
    Private decHaber As Decimal
    Private decDif As Decimal
    Private decTipCam As Decimal

    Private strNomCta As String
    Private strCtaM123 As String
    Private strCtaContab As String
    Private strDesc As String
    Private strDescX As String
    Private strCtaContabAnt As String
    Private strCtaContabX As String
    Private strClavePol As String
    Private strConf As String
    Private bolExisteNivInf As Boolean
    Private bolExisteCnt As Boolean
    Private bolExisteRegistro As Boolean

    ''' <summary>
    ''' The trailing space means any text concatenated onto this string becomes the argument list of
    ''' the stored procedure call.
    ''' </summary>
    Private strIncFolio As String = "EXEC dbo.sp_FolioCon "
    Private cmdFolio As New SqlCommand
    Private strFolio As String
    Private intFolio As Integer
    Private intFolioCheque As Integer
    ''' <summary>
    ''' CStr(0) yields the string "0", so this text starts out matching the numeric intTipMov below.
    ''' </summary>
    Private strTipoMov As String = CStr(0)
    Private intTipMov As Integer = 0

    Private intAut As Integer
    Private intJ As Integer
    ''' <summary>
    ''' ctrlMenu, declared with upper bound 3, has four slots, 0 through 3, and intMaxOpc matches
    ''' that upper bound.
    ''' </summary>
    Private intMaxOpc As Integer = 3
    Private ctrlMenu(3) As System.Windows.Forms.MenuItem

    Private decIni As Decimal
    Private decEnt As Decimal
    Private decSal As Decimal
    Private decCanInvFisicoInicial As Decimal
    Private decExi As Decimal
    Private strFiltro As String
    Private strFilTip As String
    Private strFilAlm As String
    Private strFilIns As String
    Private strNomIns As String

    ''' <summary>
    ''' Like claImpTxt, this helper is created once with the form and lives as long as it.
    ''' </summary>
    Private claRegSeg As New claseRegistraSeguridad

End Class
End Namespace
