' Declares the state of a Windows Forms form whose class is split across partial files: its
' controls, two sets of month-by-month grid column styles, and many class-level query strings,
' SqlDataReader handles, flags, counters, dates and Decimal accumulators. Every field here is
' shared by all methods of the class and keeps its value between calls until something resets it.
' The SqlDataReader fields can keep a reader open across methods, and by default a connection with
' an open reader cannot run another command, so each reader must be closed before its connection
' is reused. Option Strict Off permits late binding and implicit narrowing conversions throughout,
' while Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports dllActualizaBDOpe
Imports dllInstServSierra


Namespace SelraRix
Partial Public Class frmOrd_ConsultarComparativo
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the same assembly, and WithEvents
    ''' means assigning a new instance to a field detaches Handles-bound handlers from the old
    ''' control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Clave As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell

    ''' <summary>
    ''' ErrorProvider shows its icon beside a control after SetError with non-empty text, and
    ''' calling SetError with an empty string clears that control's error.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' grdCdx is the legacy DataGrid, so its columns are laid out through DataGridTableStyle
    ''' objects in its TableStyles collection.
    ''' </summary>
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' Setting Value outside the range from Minimum to Maximum throws ArgumentOutOfRangeException,
    ''' so any step count must be clamped to that range.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Ene through Dic are twelve month columns, followed by Tot, alongside ClaveX, DescripcionX
    ''' and UnidadX.
    ''' </summary>
    Friend WithEvents ClaveX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescripcionX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidadX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ene As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Feb As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mar As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Abr As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents May As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Jun As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Jul As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ago As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sep As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Oct As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nov As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dic As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tot As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' Cve, Des, Uni, the twelve full-name month columns, Inicial and Anual form a second set of
    ''' separate column objects, so changing a property on one set leaves the other untouched.
    ''' </summary>
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Uni As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Enero As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Febrero As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Marzo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Abril As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mayo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Junio As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Julio As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Agosto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Septiembre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Octubre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Noviembre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Diciembre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Inicial As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Anual As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' ImageList entries are looked up by index or key, so inserting or removing an image shifts
    ''' the index of every image after it.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList

    Friend WithEvents txtConc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' A legacy ContextMenu appears only on a control whose ContextMenu property is set to it.
    ''' </summary>
    Friend WithEvents cmnuConc As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConConc As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' DateTimePicker.Value carries a time of day as well, so compare its Date part when only the
    ''' day matters.
    ''' </summary>
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Label1 and the nine even-numbered labels through Label22 are ten separate fields.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    ''' <summary>
    ''' lblPrv01 through lblPrv10 are ten separate fields rather than an array, so filling them in a
    ''' loop requires first collecting them into a list.
    ''' </summary>
    Friend WithEvents lblPrv01 As System.Windows.Forms.Label
    Friend WithEvents lblPrv02 As System.Windows.Forms.Label
    Friend WithEvents lblPrv03 As System.Windows.Forms.Label
    Friend WithEvents lblPrv04 As System.Windows.Forms.Label
    Friend WithEvents lblPrv05 As System.Windows.Forms.Label
    Friend WithEvents lblPrv06 As System.Windows.Forms.Label
    Friend WithEvents lblPrv07 As System.Windows.Forms.Label
    Friend WithEvents lblPrv08 As System.Windows.Forms.Label
    Friend WithEvents lblPrv09 As System.Windows.Forms.Label
    Friend WithEvents lblPrv10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox

    Friend WithEvents lblOpt As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    ''' <summary>
    ''' With Option Strict Off, a Decimal assigned to a label's Text converts implicitly using the
    ''' current culture's number format.
    ''' </summary>
    Friend WithEvents lblDif As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblPor As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents lblAct As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents grdPrv As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' A DataGridTableStyle takes effect only once it is in the grid's TableStyles and its
    ''' MappingName matches the name of the bound table.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn3 As DataGridTextBoxColumnNoActiveCell
#Region " Código generado por el Diseñador de Windows Forms "
    
    'SqlConnection

    'Convierte el total a texto

    'SqlDataAdapter
    'DataSet    
    'SqlCommand
    'String
    Private strIni As String
    'DataView
    'DataTable
    'SqlDataReader
    Private darIni As SqlDataReader

    'SqlDataAdapter
    'SqlCommand
    'SqlDataReader
    Private darAlm As SqlDataReader
    'DataSet    
    'String
    Private strAlm As String

    'SqlDataAdapter
    'DataSet    
    'SqlCommand
    'String
    Private strNum As String
    'DataView
    'DataTable
    'SqlDataReader
    Private darNum As SqlDataReader

    'SqlDataAdapter
    'DataSet    
    'SqlCommand
    'String
    Private strTip As String
    'DataView
    'DataTable
    'SqlCommand
    'SqlDataReader
    Private darAge As SqlDataReader
    'DataSet    
    'SqlDataAdapter
    'String
    Private strAge As String

    'SqlDataAdapter
    'SqlCommand
    'SqlDataReader
    Private darConc As SqlDataReader
    'DataSet    
    'String
    Private strConc As String

    'SqlDataAdapter
    'SqlCommand
    'SqlDataReader
    Private darOco As SqlDataReader
    'DataSet    
    'String
    Private strOco As String

    'SqlDataAdapter
    'SqlCommand
    'SqlDataReader
    Private darPrvConc As SqlDataReader
    'DataSet    
    'DataViews
    'DataTable
    'String
    Private strPrvConc As String

    'SqlDataAdapter
    'DataSet    
    'SqlCommand
    'SqlDataReader
    Private darCdx As SqlDataReader
    'String
    Private strCdx As String
    'DataView
    'DataTable
    'SqlDataAdapter
    'DataSet    
    'SqlCommand
    'SqlDataReader
    Private darCdxOco As SqlDataReader
    'String
    Private strCdxOco As String
    'DataView
    'DataTable

    'SqlDataAdapter
    'DataSet    
    'SqlCommand
    'String
    Private strMov As String
    'DataView
    'DataTable
    'SqlDataReader
    Private darMov As SqlDataReader
    'SqlDataAdapter
    'DataSet    
    'SqlCommand
    'String
    Private strMov2 As String
    'DataView
    'DataTable
    'SqlDataReader
    Private darMov2 As SqlDataReader

    'SqlDataAdapter
    'DataSet    
    'SqlCommand
    'String
    Private strCdxIns As String
    'DataView
    'DataTable
    
    'SqlDataAdapter
    'DataSet    
    'SqlCommand
    'String
    Private strOC As String
    'DataView
    'DataTable
    
    'SqlDataAdapter
    'DataSet    
    'SqlCommand
    'SqlDataReader
    Private darCdxIns2 As SqlDataReader
    'String
    Private strCdxIns2 As String

    'SqlConnection

    'SqlDataAdapter
    'SqlCommand
    'SqlDataReader
    Private darCompras As SqlDataReader
    'DataSet    
    'String
    Private strCompras As String
    Private strDatos As String
    Private strFolio As String
    ''' <summary>
    ''' VB checks Integer overflow by default, so a folio above 2,147,483,647 throws
    ''' OverflowException.
    ''' </summary>
    Private intFolio As Integer
    Private intFolioCheque As Integer

    'SqlCommand
    'SqlDataReader
    Private darPorIva As SqlDataReader
    'DataSet    
    'SqlDataAdapter
    'String
    Private strPorIva As String

    'SqlDataAdapter
    'SqlCommand
    'SqlDataReader
    Private darIns As SqlDataReader
    'DataSet    
    'String
    Private strIns As String

    'SqlCommand
    'SqlDataReader
    Private darIva As SqlDataReader
    'DataSet    
    'SqlDataAdapter
    'String
    Private strIva As String

    'Variables Boolean
    Private bolExisteIva As Boolean
    ''' <summary>
    ''' At class level Dim declares a Private field, so these behave exactly like the Private fields
    ''' around them.
    ''' </summary>
    Dim strMon As String
    Dim strTabIva As String
    Dim strClaveOco As String
    ''' <summary>
    ''' Both start at 0, and Decimal division by zero throws DivideByZeroException, so they must be
    ''' assigned before being used as divisors.
    ''' </summary>
    Dim decPiv As Decimal
    Dim decTca As Decimal
    Private bolExisteDoc As Boolean
    ''' <summary>
    ''' A DataRow belongs to the table that created it; adding it to another table's Rows throws
    ''' ArgumentException, whereas ImportRow copies it.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private dr3 As DataRow
    Private dr4 As DataRow
    Private dr5 As DataRow

    ''' <summary>
    ''' Booleans start False, so any check made before its lookup sets the flag treats the item as
    ''' absent.
    ''' </summary>
    Private bolExisteIns As Boolean
    Private BolExisteBas As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteSel As Boolean
    Private bolExisteAlm As Boolean
    Private bolNull As Boolean
    Private bolLoad As Boolean
    Private bolExisteNum As Boolean
    Private bolExisteConc As Boolean
    Private bolExisteOco As Boolean
    Private bolExistePreCot As Boolean
    Private bolExisteAge As Boolean
    Dim bolInter As Boolean
    Dim bolSsl As Boolean

    'Variables enteras
    Private intI As Integer
    ''' <summary>
    ''' These counters are fields, not locals, so a method that loops on intI or intJ and calls
    ''' another method using the same field will have its counter overwritten.
    ''' </summary>
    Private intJ As Integer
    Private intReg As Integer
    Private intMes As Integer
    Private intKmes As Integer
    Private intMax As Integer
    Private intMaxIns As Integer
    Private intMaxPrv As Integer
    Private intTipCom As Integer
    Private intS As Integer
    Private intBajo As Integer
    Private intSsl As Integer

    'Variables Decimales
    Private decSub As Decimal
    ''' <summary>
    ''' These accumulators start at 0 and keep their value between runs, so each must be reset to 0
    ''' before a new sum; otherwise the second run adds onto the first run's total.
    ''' </summary>
    Private decIva As Decimal
    Private decTot As Decimal
    Private decIvaIns As Decimal
    Private decMes As Decimal
    Private decAnu As Decimal
    Private decCanInvFisicoInicial As Decimal
    Private decCanEntIni As Decimal
    Private decCanSalIni As Decimal
    Private decEnt As Decimal
    Private decSal As Decimal
    Private decVta As Decimal
    Private decExi As Decimal
    Private decIni As Decimal
    Private decPrm As Decimal
    Private decDif As Decimal
    Private decPre As Decimal

    ''' <summary>
    ''' Unassigned strings are Nothing; the &amp; operator treats Nothing as empty, but calling a
    ''' method such as Trim on one throws NullReferenceException.
    ''' </summary>
    Private strClave As String
    Private strGpoDes As String
    Private strSelDes As String
    Private strNomImg As String
    Private strTip1 As String
    Private strTip2 As String
    Private strFilIns As String
    Private strRepA As String
    Private strFiltro As String
    Private strFilNombre As String
    Private strFilTip As String
    Private strFilGpo As String
    Private strFilCam As String
    Private strFilMes As String
    Private strFilSel As String
    Private strFilMov As String
    Private strFilFecha As String
    Private strFilRad As String
    Private strFilImp As String
    Private strMsg As String
    Private strFiltroA As String
    Private strFilAlo As String
    Private strFilAld As String
    Private strFilZro As String
    Private strFilNum As String
    Private strFechaIni As String
    Private strFechaFin As String
    Private strClaveIns As String
    Private strClavePrv As String
    Private strPos As String
    Private strNomPrv As String
    Private strEmaGrl As String

    ''' <summary>
    ''' Unassigned Date fields hold Date.MinValue, not today.
    ''' </summary>
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strFec1 As String
    Dim strFec2 As String
    Dim strNomAlm As String
    Dim strNomNum As String
    Dim strNomAlmD As String
    Dim strClaveConc As String
    Dim strClaveOC As String
    Dim strPath1 As String

    'Variables Decimales para el archivos del *.pdf
    Private decSubtotal As Decimal   'Calcula Subtotales
    Private decTotal As Decimal      'Calcula Totales
    Private decBajo As Decimal
    Private decCant As Decimal       'Cantidad pedida
    Private decExt As Decimal
    Private decCan As Decimal        'Cantidad surtida
    Private decUni As Decimal        'Costo unitario
    ''' <summary>
    ''' Like the other Decimal fields, these default to 0 until assigned.
    ''' </summary>
    Private decPorIva As Decimal
    Private decCto As Decimal

    Private strDes As String
    Private strUni As String
    Private strConcurso As String
    Private strFechaG As String
    Private strFechaG2 As String
    Private strCveAge As String
    Private strNomAge As String
    Private strCveAlm As String

    Private decTotSub As Decimal     'Holds the total of subtotales
    Private decTotIva As Decimal     'Holds the total of iva
    Private decTem As Decimal        'Temporal
    Private decTotTot As Decimal     'Holds the total total
    ''' <summary>
    ''' Like the counters above, these integers are shared across methods and start at 0.
    ''' </summary>
    Private intPos As Integer
    Private intOc As Integer
    Private intPrv As Integer
    ''' <summary>
    ''' Under Option Strict Off, member calls on this Object are bound at run time, so a misspelled
    ''' member fails only when that line executes.
    ''' </summary>
    Private Respuesta As Object
    Private Dg As DataGridTableStyle
    ''' <summary>
    ''' A BinaryReader reads from the stream it was built on, and closing it also closes that stream
    ''' unless it was created with leaveOpen.
    ''' </summary>
    Private fs As FileStream
    Private br As BinaryReader

    'Variables strings
    Private strEmail1 As String
    ''' <summary>
    ''' These strings also start as Nothing until assigned.
    ''' </summary>
    Private strMensaje As String
    Private strAsunto As String
    Private strFec As String
    Private strFolOc As String
#End Region

End Class
End Namespace
