Imports System.Data.SqlClient

Namespace SelraRix
Partial Public Class frmOrd_ConsultarOrdCom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls on this form may be touched only from the thread that created them. Components
    ''' added to this container are disposed when the container is disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    '-------------------------------------------------------
    '- Declaraci?n de conexiones.
    '-------------------------------------------------------

    '-------------------------------------------------------
    '- Declaraci?n de objetos.
    '-------------------------------------------------------
    Private strSum As String                     'Objeto que almacena la sentencia Select de la busqueda.

    Private strFec As String                     'Objeto que almacena la sentencia Select de la Fecha del Sistema.

    ''' <summary>
    ''' While any of these SqlDataReader fields is open, its SqlConnection is busy. Running another
    ''' command on that connection before the reader is closed throws InvalidOperationException,
    ''' unless MultipleActiveResultSets is enabled in the connection string.
    ''' </summary>
    Private darIns As SqlDataReader              'datFec.
    Private strIns As String                     'Objeto que almacena la sentencia Select de Validar Insumo.

    Private strCdx As String                     'Objeto que almacena la sentencia Select de Det. Documentos.
    Private darCdx As SqlDataReader              'datCdx.

    Private strCoc As String                     'Objeto que almacena la sentencia Select de Conceptos de Credito.
    Private darCoc As SqlDataReader              'datCoc.

    Private strAud As String                     'Objeto que almacena la sentencia Select de auditoria.
    Private darAud As SqlDataReader              'datAud.

    Private strCdxIns As String                  'Objeto que almacena la sentencia Select de Det. Documentos.
    Private darCdxIns As SqlDataReader           'datCdx.

    Private darAlm As SqlDataReader           'datCdx.
    Private strAlm As String                     'Objeto que almacena la sentencia Select de Validar Insumo.

    Private darAge As SqlDataReader           'datCdx.
    Private strAge As String                     'Objeto que almacena la sentencia Select de Validar Insumo.

    Private strDoc As String                     'Objeto que almacena la sentencia Select de Det. Documentos.
    Private darDoc As SqlDataReader              'datDoc.

    Private strDoc2 As String                    'Objeto que almacena la sentencia Select de Det. Documentos.

    Private darCompras As SqlDataReader          'datCdx.
    Private strCompras As String                 'Objeto que almacena la sentencia Select de compras.

    Private darCiudades As SqlDataReader         'datCdx.
    Private strCiudades As String                'Objeto que almacena la sentencia Select de Ciudades.

    Private strDatos As String                   'Objeto que almacena la sentencia Select.

    Private darIva As SqlDataReader
    Private strIva As String                     'Objeto que almacena la sentencia Select de Validar Insumo.

    Private darPorIva As SqlDataReader
    Private strPorIva As String                  'Objeto que almacena la sentencia Select de Validar Iva.


    Private darProveedores As SqlDataReader
    Private strProveedores As String

    Private darSel As SqlDataReader
    Private strSel As String

    Private darGpo As SqlDataReader
    Private strGpo As String

    Private strFolio As String                   'Objeto que almacena la sentencia de busqueda en la tabla de Control de Folios.
    ''' <summary>
    ''' Integer tops out at 2,147,483,647. With VB's default overflow checking, adding 1 past that
    ''' throws OverflowException instead of wrapping.
    ''' </summary>
    Private intFolio As Integer                  'Variable que almacena el folio que se asignar&aacute; a la Entrada.
    Private intFolioCheque As Integer            'Variable que almacena el folio que se asignar&aacute; al Cheque.

    ''' <summary>
    ''' Boolean fields start False, and Integer and Decimal fields start at 0, until they are
    ''' assigned.
    ''' </summary>
    Private bolExisteDoc As Boolean              'Variable para saber si el Documento Existe.
    Private bolNuevoCdx As Boolean               'Variable para saber si es un nuevo Registro.
    Private bolSur As Boolean                    'Variable para saber si es un Resurtido o un Movimiento nuevo.
    Private bolErrCnx As Boolean                 'Variable que almacena si hubo errores en la conexi?n.
    Private bolError As Boolean                  'Variable de control de errores.
    Private bolExisteAlm As Boolean              'Variable para saber si la llave del Almacen existe.
    Private bolExisteIva As Boolean              'Variable para saber si la llave de Iva existe.
    Private bolExistePrv As Boolean              'Variable para saber si la llave de Proveedor existe.
    Private bolExisteIns As Boolean              'Variable para saber si la llave de Insumo existe.
    Private bolExisteCiu As Boolean              'Variable para saber si la llave de Ciudad existe.
    Private bolExistePed As Boolean              'Variable para saber si la puesto guardado en el pedido.
    Private bolExisteAge As Boolean              'Variable para saber si la llave de Age existe.
    Private intMensaje As Integer                'Variable para el manejo de mensajes con el usuario.
    Private intSta As Integer
    Private Respuesta As Object                  'Variable para el manejo de mensajes con el usuario.
    Private intI As Integer                      'Variable para barrido de los controles.
    Private intJ As Integer                      'Variable para barrido de los controles.
    Private intReg As Integer                    'Variable para escribir  registros en BD.
    Private intDoc As Integer                    'Variable que indica el tipo de documento.
    Private strGrupo As String                   'Variable que almacena el grupo que se seleccion?.
    Private strTemporal As String
    Private strCiu As String
    Private strTip As String
    Private strMon As String

    Private strClave As String                   'Variable que almacena el almacen, usada para la actualizaci?n de Inventario.
    Private strClaveIns As String                'Variable que almacena la CveIns, usada para la actualizaci?n de Inventario.
    Private strSta As String

    Private decIva As Decimal                    'monto del iva
    ''' <summary>
    ''' In VB.NET every name listed before As takes that type, so decPiv and decTca are both
    ''' Decimal, not Object as in older Basic.
    ''' </summary>
    Private decPiv, decTca As Decimal            'porcentaje de iva
    ''' <summary>
    ''' All three are Decimal for the same reason. Decimal keeps base-10 fractions exact, so 0.1 +
    ''' 0.2 gives 0.3 here, where Double gives 0.30000000000000004.
    ''' </summary>
    Private decCan, decUni, decExt As Decimal    'cantidad, unitario y extension del renglon del CDX
    Private decTotSub As Decimal                 'total del importe
    Private decTotIva As Decimal                 'total del iva
    Private decTotTot As Decimal
    Private decCto As Decimal                    '% de descuento en compras
    Private decSur As Decimal                    '% de descuento en resurtidos
    Private strTabIva As String                  'Objeto que almesena el valor del iva.
    Private strTiv As String
    Private strFol As String

    Private decPorIva As Decimal                  'monto del porcentaje del iva
    Private decTem As Decimal                     'monto del iva
    Private decSub As Decimal
    ''' <summary>
    ''' VB identifiers ignore case, so DecTipCam is the same name as decTipCam. A second field
    ''' spelled either way will not compile.
    ''' </summary>
    Private DecTipCam As Decimal                  'Variable que almacena el tipo de cambio que se esta capturando.
    Private decTotal As Decimal
    Private dr1 As DataRow               'Rengl&oacute;n utilizado para asignar los par&aacute;metros del filtro.
    Private dr2 As DataRow               'Rengl&oacute;n utilizado para asignar los par&aacute;metros del filtro.

    ''' <summary>
    ''' These String fields start as Nothing. The &amp; operator treats Nothing as empty, but
    ''' calling a member such as .Length or .Trim on one throws NullReferenceException.
    ''' </summary>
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
    ''' Date fields hold Date.MinValue, not Nothing, until they are assigned.
    ''' </summary>
    Private datFecha1 As Date
    Private datFecha2 As Date
    Private datFecha As Date


    'de los mensajes, cuando estos se cargan de la BdCrpOpe

    Private strNum As String
    Private strNom As String
    Private strSfa As String
    Private strAno As String

    Private strCveAge As String  'clave del age
    Private strCveAlm As String  'esta variable almacena la clave de almac?n. Flexi.

#Region " Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' An ErrorProvider icon stays beside a control until that control's error text is replaced or
    ''' cleared.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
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
    Friend WithEvents chkIva As System.Windows.Forms.CheckBox
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents radD As System.Windows.Forms.RadioButton
    Friend WithEvents radP As System.Windows.Forms.RadioButton
    Friend WithEvents lblMon As System.Windows.Forms.Label
    Friend WithEvents lblPrv As System.Windows.Forms.Label
    Friend WithEvents fraMon As System.Windows.Forms.GroupBox
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents lblPorIva As System.Windows.Forms.Label
    ''' <summary>
    ''' The older ContextMenu attaches through Control.ContextMenu, while a ContextMenuStrip such as
    ''' cmnuAge attaches through Control.ContextMenuStrip. The two kinds are not interchangeable.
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
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' A DataGridTableStyle is applied only when its MappingName equals the bound DataTable's
    ''' TableName. Otherwise the grid shows default columns and these column styles are ignored.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Insumo As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cantidad As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unitario As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Extension As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents TablaIva As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' txtFac through txtIva are Labels despite their prefixes. They display text and take no user
    ''' input, and dtpFec has no Value property.
    ''' </summary>
    Friend WithEvents txtFac As System.Windows.Forms.Label
    Friend WithEvents txtPrv As System.Windows.Forms.Label
    Friend WithEvents txtTabIva As System.Windows.Forms.Label
    Friend WithEvents txtTca As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdDoc As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' Value includes the time of day, and Value.Date keeps only the day. Setting Value outside
    ''' MinDate..MaxDate throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fecha As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Factura As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Numero As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreProveedor As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Subtotal As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As SelraRix.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As SelraRix.DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' With no item chosen, SelectedIndex is -1 and SelectedItem is Nothing.
    ''' </summary>
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblImporteTexto As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtFactura As System.Windows.Forms.TextBox

    Private strCC As String                          'clave del centro de costo
    Private staFac As String

    Private strFechaG As String
    Private strFechaG2 As String


    Private strTxt As String
    Private strNomAlm As String

    Private strOrdCom As String
    Private strOrdPor As String
    'ejemplo 2004-2005 
    Private strAgeX As String

    Private strDesEsp As String                   '? descuento por distribuci?n 
    Private strDesLey As String                   '? descuento de ley

    Private strFechaEntG As String
    Private strHorEnt As String
    Private decAnt As Decimal                'anticipo
    Private decFem As Decimal                'fondo de empresas

    Private strSistema As String  'a que sistema se conecta. Rfc
#End Region

#Region " Variables Generales "
    'Instancia a la clase de seguridad
    Private strcnnBDOpeSvrCorp As String 'cadena de conexion al servidor virtual
    Private strNomAge As String

#End Region

    Private strClaveP As String

End Class
End Namespace
