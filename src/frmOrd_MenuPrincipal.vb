' Declares the instance state of a Windows Forms window: one SqlConnection per database, and for
' each data area a group of SqlDataAdapter, DataSet, SqlCommand, SqlDataReader, DataView or
' DataTable fields with a String field of the same suffix. It also holds licence and registration
' values as strings and flags, Decimal figures, counters, process handles and file paths, plus the
' menu, status-bar, timer and picture controls declared WithEvents. No field is Shared and none is
' passed as an argument, so any member of this partial class can read and overwrite them, and a
' value left by one routine is still there for the next.
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.IO
Imports System.Management
Imports System.ServiceModel

Namespace SelraRix
Partial Public Class frmOrd_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Helper objects kept for the form's lifetime; a field declared without New holds Nothing, so
    ''' each must be created before its members are used or a NullReferenceException follows.
    ''' </summary>
    Private frmMsgConecSql As frmOrd_MsgConecSql
    Private claExhibeLogo As claseExhibeLogo
    Private claLicMacAdr As claseMacAdr
    Private claLicMacAdrVista As claseMacAdrVista

    Private claLeerSSkey As claseLeerSSkey
    ''' <summary>
    ''' Each database gets its own SqlConnection field, so each keeps its own connection string and
    ''' open or closed state; all start as Nothing.
    ''' </summary>
    Private cnnBDOpe As SqlConnection

    ''' <summary>
    ''' Because these are distinct connections, opening, closing or running a transaction on one has
    ''' no effect on the others.
    ''' </summary>
    Private cnnBDCxp As SqlConnection
    Private cnnBDDot As SqlConnection
    Private cnnBDPdv As SqlConnection
    Private cnnBDCnt As SqlConnection

    Private strcnnBDOpe As String   'Esta linea despues se borrara, sera solo para prueba
    ''' <summary>
    ''' Declared apart from cnnBDOpe, so work done through it runs on its own connection even when
    ''' both point at the same server.
    ''' </summary>
    Private cnnBDOpeCdx As SqlConnection

    ''' <summary>
    ''' First of the repeated groups: the adapter fills the DataSet, the command carries SQL text,
    ''' and the String of the same suffix sits beside them.
    ''' </summary>
    Private dapCiudades As SqlDataAdapter
    Private dasCiudades As DataSet
    Private cmdCiudades As SqlCommand

    Private strCiudades As String

    ''' <summary>
    ''' String fields start as Nothing, not as an empty string; VB concatenation with &amp; treats
    ''' Nothing as empty, but calling a member such as Length on it raises an exception.
    ''' </summary>
    Private windir As String
    Private strBDOpe As String
    Private strDir As String


    '*** CONTPAQ ***'
    Private dapCnt As SqlDataAdapter
    ''' <summary>
    ''' An open SqlDataReader keeps its connection busy until it is closed, so a second reader on
    ''' the same connection fails unless the connection allows multiple active result sets.
    ''' </summary>
    Private darCnt As SqlDataReader
    Private cmdCnt As SqlCommand

    '*** VARIABLES PARA EL CATALOGO DE PUNTOS DE VENTA ***'
    ' Declaracion
    Private dapPdv As SqlDataAdapter
    ''' <summary>
    ''' Same pattern as the other groups, with a reader added for forward-only reads alongside the
    ''' adapter and DataSet.
    ''' </summary>
    Private cmdPdv As SqlCommand
    Private darPdv As SqlDataReader

    ''' <summary>
    ''' A DataView is a sorted or filtered view over a DataTable; changing its RowFilter or Sort
    ''' changes what is seen through it without copying rows.
    ''' </summary>
    Private dasPdv As DataSet
    Private davPdv As DataView
    Private datPdv As DataTable

    Private strPdv As String

    ' Declaracion para el catalogo de Operadores
    Private dapOpe As SqlDataAdapter
    ''' <summary>
    ''' These fields persist between calls, so a DataSet filled earlier still holds its rows until
    ''' it is cleared or replaced.
    ''' </summary>
    Private dasOpe As DataSet
    Private darOpe As SqlDataReader
    Private cmdOpe As SqlCommand
    Private davOpe As DataView

    Private strOpe As String

    ' Declaracion para el catalogo de Condiciones de Pago
    Private dapCdx As SqlDataAdapter
    ''' <summary>
    ''' Filling the same DataSet again without clearing it adds rows to any table already there
    ''' rather than replacing them.
    ''' </summary>
    Private dasCdx As DataSet
    Private cmdCdx As SqlCommand
    Private strCdx As String
    Private davCdx As DataView
    Private datCdx As DataTable

    '' Declaracion del catalogo de recepciones
    ' en esta forma me traere todos los datos que estan en el recibo
    ' el cual permanece abierto hasta que se cierre o se timbre
    Private dapRec As SqlDataAdapter
    ''' <summary>
    ''' The DataView and DataTable below give row-level access to what this DataSet holds.
    ''' </summary>
    Private dasRec As DataSet
    Private cmdRec As SqlCommand
    Private strRec As String

    Private davRec As DataView
    Private datRec As DataTable
    Private darRec As SqlDataReader

    '***** BILLETES *****'

    ' Declaracion del catalogo de billete
    Private dapBas As SqlDataAdapter
    ''' <summary>
    ''' Another full group of adapter, DataSet, command, reader, view and table fields, following
    ''' the same layout.
    ''' </summary>
    Private dasBas As DataSet
    Private cmdBas As SqlCommand
    Private darBas As SqlDataReader
    Private strBas As String

    Private davBas As DataView
    Private datBas As DataTable

    '** DEFINICIONES PARA EL CATALOGO DE INSUMOS **'
    Private dapIns As SqlDataAdapter
    ''' <summary>
    ''' Fields here are independent of the other groups, so refreshing one set does not touch the
    ''' rows held by another.
    ''' </summary>
    Private dasIns As DataSet
    Private cmdIns As SqlCommand
    Private darIns As SqlDataReader
    Private strIns As String

    Private davIns As DataView
    Private datIns As DataTable

    ''' <summary>
    ''' The String field of this group sits between the reader and the view, but follows the same
    ''' suffix-pairing as the rest.
    ''' </summary>
    Private dapPlu As SqlDataAdapter
    Private dasPlu As DataSet
    Private cmdPlu As SqlCommand
    Private darPlu As SqlDataReader

    Private strPlu As String

    Private davPlu As DataView
    Private datPlu As DataTable

    ''' <summary>
    ''' Adapter, DataSet, reader and command for another data area; no DataView or DataTable fields
    ''' accompany this one.
    ''' </summary>
    Private dapParametros As SqlDataAdapter
    Private dasParametros As DataSet
    Private darParametros As SqlDataReader
    Private cmdParametros As SqlCommand
    Private strParametros As String

    '** OPCIONES PARA EL QUERY **'

    Private dapPrm As SqlDataAdapter
    ''' <summary>
    ''' strPrmReg is the only group member with an extra String besides strPrm.
    ''' </summary>
    Private dasPrm As DataSet
    Private darPrm As SqlDataReader
    Private cmdPrm As SqlCommand
    Private strPrm As String
    Private strPrmReg As String

    ''' <summary>
    ''' Only an adapter and DataSet here; the three Strings that follow are separate fields, not
    ''' part of a command group.
    ''' </summary>
    Private dapOpciones As SqlDataAdapter
    Private dasOpciones As DataSet

    Private strOpciones As String
    Private strNombre As String
    Private strVectorOpciones As String

    ' Conexion que me sirve para leer los anos y viene contenida en los datos del servidor
    Private cnnBDSEG As SqlConnection
    ''' <summary>
    ''' darTemp has no suffix matching this group, so it is not tied to any one set by name.
    ''' </summary>
    Private dapAnos As SqlDataAdapter
    Private dasAnos As DataSet
    Private darTemp As SqlDataReader
    Private strAnos As String
    Private cmdAnos As SqlCommand
    Private strClaveAnos As String

    ''' <summary>
    ''' A full set of adapter, DataSet, command and reader fields for one more data area.
    ''' </summary>
    Private dapVersion As SqlDataAdapter
    Private dasVersion As DataSet
    Private cmdVersion As SqlCommand
    Private darVersion As SqlDataReader
    Private strVersion As String

    ''' <summary>
    ''' Integer fields start at 0 until assigned.
    ''' </summary>
    Private strVector As String
    Private strVectorZero As String
    Private intVer As Integer
    Private intKont As Integer
    Private strDatos As String
    Private cmdDatos As SqlCommand

    ''' <summary>
    ''' Counters and a seconds value; as fields they keep their last value between calls instead of
    ''' resetting.
    ''' </summary>
    Private intIr As Integer
    Private intJr As Integer
    Private intSegundos As Integer
    Private strRota As String

    ''' <summary>
    ''' Boolean fields start as False, so any test made before they are assigned reads False.
    ''' </summary>
    Private bolExisteRegistro As Boolean
    Private bolAutorizaLicencia As Boolean
    Private bolAutorizafecha As Boolean
    Private bolErrLicPc As Boolean
    Private strClaveLicencia As String
    Private strVectorAnos As String

    Private strUsuarioSistema As String
    Private strManual As String

    ''' <summary>
    ''' Fields typed with the application's own registration and licence types.
    ''' </summary>
    Private strRegistroLicencia As RegistroLicencia
    Private strLicenciaTemporal As LicenciaTemporal

    ''''''' lic ss temporal
    Private strLicencia As String
    ''' <summary>
    ''' A block of licence-related String fields, each Nothing until set.
    ''' </summary>
    Private strLicenciaSS As String
    Private strNombreFiscalSS As String
    Private strCodigoSS As String
    Private strClaveSS As String
    Private strAutorizacionesSS As String
    Private strStatusPruebaSS As String
    Private strFechaPruebaSS As String
    Private strNumeroAutSS As String
    Private strNumeroStaSS As String


    ''' <summary>
    ''' Two DataRow fields; as fields, they keep a row reference after the routine that set them
    ''' returns.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow

    ''' <summary>
    ''' Key Strings declared next to the receipt and bill groups by suffix.
    ''' </summary>
    Private strClaveRec As String
    Private strClaveBas As String

    Private strFiltro As String

    Private strFilRad As String

    ''' <summary>
    ''' Decimal keeps base-10 values exact, so sums and percentages built from these fields carry no
    ''' binary rounding error; all start at 0.
    ''' </summary>
    Private decPmi As Decimal
    Private decPreVta As Decimal

    Private decPorCto1 As Decimal
    Private decPorCto2 As Decimal
    Private decCtoRec As Decimal
    Private decPde As Decimal
    Private decCtoBas As Decimal
    Private decCto As Decimal
    Private decFr As Decimal
    Private decCtoMap As Decimal
    Private decCtoMao As Decimal
    Private decCtoEqu As Decimal
    Private decCtoDir As Decimal
    Private decManInt As Decimal
    Private decUsoHer As Decimal

    ''' <summary>
    ''' Like the block above, these begin at 0D until assigned.
    ''' </summary>
    Private decCtoInd As Decimal
    Private decCtoUni As Decimal

    ''' <summary>
    ''' Loop indexes at class level, so nested or successive routines sharing them can see each
    ''' other's leftover values.
    ''' </summary>
    Private intJ As Integer
    Private intI As Integer


    ' ***** Para el menu *************
    Private intOpc As Integer
    ''' <summary>
    ''' ctrlMenu has no size here; it stays Nothing until ReDim or an assignment gives it elements.
    ''' Its element type is the classic MenuItem used by MainMenu, not the ToolStripMenuItem used by
    ''' MenuStrip1.
    ''' </summary>
    Private intMaxOpc As Integer
    Private ctrlMenu() As System.Windows.Forms.MenuItem

    Private strClave As String
    Private strClaveCnt As String
    Private intAA As Integer

    ''' <summary>
    ''' Typed Object, so it can hold any value, and member calls on it are late-bound.
    ''' </summary>
    Private Respuesta As Object

    '''''''' Variables para el proceso de ActualizaOpe.exe
    Private proLoc As System.Diagnostics.Process
    Private strUrl As String
    Private strPathFs As String
    Private strDirSie As String
    Private strPF As String
    Private strPathWget As String

    ''' <summary>
    ''' General-purpose Strings with no suffix tying them to a group.
    ''' </summary>
    Private str1 As String
    Private str2 As String
    Private strPathCalc As String

    Private strRegistro As String
    Private strServidor As String

    Private strFue As String

    ' para Manejar el registro de las licencias de PCs
    Private RegSvr As RegistroServidor
    ''' <summary>
    ''' Flag and path fields; the flag starts False and the paths start as Nothing.
    ''' </summary>
    Private bolExisteLicPc As Boolean
    Private strSelCarp As String
    Private strPathPos As String
    Private strPathTrfOpe As String

    Private strPathBdriveZBack As String
    Private strPathBdriveZBack2 As String
    Private strClaveInt As String
    ''' <summary>
    ''' Second Process field, separate from proLoc, so two processes can be tracked at once.
    ''' </summary>
    Private proProc As System.Diagnostics.Process

    ''' <summary>
    ''' Count and status fields; intRec starts at 0 and both flags at False.
    ''' </summary>
    Private intRec As Integer
    Private bolExisteRec As Boolean
    Private bolError As Boolean

    Private intK As Integer
    Private intLinea As Integer
    Private intReg As Integer
    Private intMax As Integer
    ''' <summary>
    ''' Array with no size; it is Nothing until ReDim or an assigned array such as one returned by
    ''' Split gives it elements.
    ''' </summary>
    Private strSupT() As String

    Private strPathOrder As String
    Private strAscb As String
    Private strOrder1 As String

    ''' <summary>
    ''' String fields sharing the Plu suffix, beside the Plu data group.
    ''' </summary>
    Private strNumPlu As String
    Private strNomPlu As String
    Private strNcoPlu As String
    Private staCnx As String
    Private strPath As String
    Private strSft As String

    Private strDum As String

    ''' <summary>
    ''' Three Decimal fields sharing the Plu suffix, each 0 until set.
    ''' </summary>
    Private strVecVarios As String
    Private decPr1Plu As Decimal
    Private decPr2Plu As Decimal
    Private decPr3Plu As Decimal

    Private strSistema As String
    Private strArchivo As String
    Private strMensaje As String
    Private strArch As String
    Private strTem As String
    Private strAutorizaciones As String
    Private strCveIdeCli As String

    ''' <summary>
    ''' Field of the application's own RegistroTem type.
    ''' </summary>
    Private strRegTem As RegistroTem

    Private strTip2 As String
    Private strTipDat As String

    Private RegCarpeta As CARPETA
    Private strPathDocs As String
    Private intSel As Integer

    ''' <summary>
    ''' Strings named for system, connection, key and software values; all Nothing until assigned.
    ''' </summary>
    Private strVerSO As String
    Private strLinea As String
    Private strCnx As String
    Private strKey As String
    Private strVerSft As String

    Private strManualSis As String
    Private strPathManOpe As String
    Private strDirUti As String
    Private claValUtiKeyDoc As claseValidaUtiKeyDoc
    Private FuncCls As EncDecMD5
    Private strNomSvr As String
    Private strPathSsDat As String
    ''' <summary>
    ''' A StreamReader or StreamWriter holds its file open until Close or Dispose; kept as fields,
    ''' they stay open past the routine that opened them unless closed there.
    ''' </summary>
    Private objStreamReader As StreamReader
    ''' <summary>
    ''' Typed Object, so whatever is assigned is reached through late binding.
    ''' </summary>
    Private objDesencriptado As Object
    Private objStreamWriter As StreamWriter
    Private objEncriptado As Object

    Private strSvrSqlCnx As String
    ''' <summary>
    ''' Yet another distinct SqlConnection, with its own String field beside it.
    ''' </summary>
    Private cnnBDAut As SqlConnection
    Private strCnnBDAut As String

    Private claLeerLicmacAdr As claseLeerLicMacAdr

    '''Para el manual de usuario 
    Private claManUsu As claseManualUsuario

    ''' <summary>
    ''' Data-access fields declared next to the claseLicenciamiento helper.
    ''' </summary>
    Private claLic As claseLicenciamiento
    Private dapLic As SqlDataAdapter
    Private cmdLic As SqlCommand
    Private darLic As SqlDataReader

    Private strLic As String
    Private strAutSs As String
    Private strActSft As String
    Private strTxt As String

    Private strLicCxp As String
    Private strSvrCxp As String
    Private strMsgLog As String
    Private strSiNo As String
    Private intUsr As Integer
    ''' <summary>
    ''' A DateTime field starts at DateTime.MinValue, not Nothing, so a never-set date still
    ''' compares and formats.
    ''' </summary>
    Private datFecUsr As DateTime
    Private strLinea2 As String
    Private strLicCnt As String
    Private strSvrCnt As String

    ''' <summary>
    ''' Strings with the Cxp suffix, matching cnnBDCxp by name.
    ''' </summary>
    Private strcnnBDSvrCorpCxp As String
    Private staCnxCxp As String

    ''' <summary>
    ''' Three Strings whose names differ only by prefix and the Enc or NoEnc ending.
    ''' </summary>
    Private strVecAutPdvEnc As String
    Private strVecAutPdvNoEnc As String
    Private mVecAutPdvEnc As String

    Private strSis As String
    Private bolexisteUso As Boolean

    ''' <summary>
    ''' WithEvents lets methods attach with Handles clauses; assigning a new object to such a field
    ''' detaches handlers from the old one and attaches them to the new.
    ''' </summary>
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents picLogoM As System.Windows.Forms.PictureBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents AltasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConcursoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrdenDeCompraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Despite its name this field is a ToolStripSeparator, not a menu item, so it raises no Click.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents InsumosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProveedoresToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlmacenesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CiudadesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TablasDeIvaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeleccionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgrupacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CatálogosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These items repeat earlier names with a 1 suffix; they are distinct fields, so a Handles
    ''' clause on one does not cover its twin.
    ''' </summary>
    Friend WithEvents InsumosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProveedoresToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AlmacenesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CiudadesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TablasDeIvaToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GruposToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SeleccionesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgrupacionesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConcursossToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsumosEnConcursoRepToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProveedoresEnConcursoRepToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CotizacionesDeProveedoresRepToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ComparativoDePreciosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrdenesDeCompraRepToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnalisisDeConcursosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MantenimientoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParámetrosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OrdenesDeCompraPrmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificarOCToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarOcToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarConcursosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsultarSeguridadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarSeguridadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ACercaDeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpcionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PeríodoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalculadoraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualDeoperaciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualDeactualizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsumosEnConcursoAltToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProveedoresEnConcursoAltToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CotizacionesDeConsursoAltToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrdenesDeCompraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picNet As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' An IContainer: components added to it are disposed together with it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A classic MainMenu field declared alongside MenuStrip1 above.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so Tick handlers can update controls
    ''' directly without Invoke.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' StatusBar and its panels; each panel is a separate field, so its text can be set on its own.
    ''' </summary>
    Friend WithEvents sbaPrincipal As System.Windows.Forms.StatusBar
    Friend WithEvents sbpNumeroEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNumeroUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreUsuario As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' Named without the sbp prefix used by the other panels, though it is the same StatusBarPanel
    ''' type.
    ''' </summary>
    Friend WithEvents Conexion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpServidorAutorizado As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLicenciaPc As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' Picture boxes for images shown on the form.
    ''' </summary>
    Friend WithEvents PicSierra As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogoF As System.Windows.Forms.PictureBox
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    ''' <summary>
    ''' An ImageList holds images that controls can reference by index or key.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
End Class
End Namespace
