Imports System.IO
Imports System.Data.SqlClient
Imports System.Math


Namespace SelraRix
''' <summary>
''' Module members are shared by the whole process and set up once, on first use of the module.
''' Every form reads and writes the same copies, so a value set in one screen stays until some code
''' overwrites it.
''' </summary>
Module Module1

    Public modPswSqlNew As String = "<PASSWORD>"

    'Variables de propósito general
    Public modSvrSql As String
    Public modNomSvrSql As String

    Public modSa As String = "sa"
    ''' <summary>
    ''' Created here, so it is not Nothing until code replaces it. It holds no table until one is
    ''' assigned.
    ''' </summary>
    Public mdavDoc As New DataView
    Public modPswSql As String
    Public modAccBD As String
    Public modAccBD2 As String
    Public modCnx As String
    Public mLicPc As String
    Public mLicAutPc As String
    Public modstrBDSEG As String            'Base de datos de Seguridad en la nube
    Public modstrCnnBDSEG As String         'Conexión de Base de datos de Seguridad en la nube
    Public modstrBDPdv As String            'Base de datos de datos de los pdv
    Public modstrCnnBDPdv As String         'Conexión de Base de datos de datos de los pdv
    Public modstrBDOpe As String            'Base de datos de Operación Sierra
    Public modstrcnnBDOpe As String         'Conexión de Base de datos de Operación Sierra
    Public modstrBDCnt As String            'Base de datos de Contabilidad Financiera
    Public modstrcnnBDCnt As String         'Conexión de Base de datos de Contabilidad Financiera
    Public modstrBDCxp As String            'Base de datos de Cuentas por Pagar
    Public modstrcnnBDCxp As String         'Conexión de Base de datos de Cuentas por Pagar
    Public modstrBDDot As String            'Base de datos de Sierra Nom
    Public modstrcnnBDDot As String         'Conexión de Base de datos Sierra Nom

    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so concatenation and Trim on it work before
    ''' it is loaded.
    ''' </summary>
    Public modPathUrl As String = ""                'Path que indica donde esta el servidor
    ''' <summary>
    ''' Each sale path has a backslash form and a forward-slash form. Only the forward-slash forms
    ''' differ at the end: modPathVenta2 has no trailing slash, while modPathVentaStd2 and
    ''' modPathVentaRes2 end in one. So appending a file name needs an added separator only for the
    ''' first.
    ''' </summary>
    Public modPathVenta As String = "C:\BDrive\ZBack"
    Public modPathVenta2 As String = "/BDrive/ZBack"
    Public modPathVentaStd As String = "C:\BDrive\ZBack"
    Public modPathVentaStd2 As String = "/BDrive/ZBack/"
    Public modPathVentaRes As String = "C:\BDrive\ZBack2"
    Public modPathVentaRes2 As String = "/BDrive/ZBack2/"

    Public modPathSvrSieSqlHtp As String
    Public modPathCarpPcHtp As String
    Public modPathCarpSvrSieHtp As String
    Public modArchHtp As String
    Public modTitHtp As String

    ''' <summary>
    ''' These fragments start with a backslash and have none at the end. They are meant to follow a
    ''' drive or root, e.g. "C:" &amp; modPathSierraDocsBitMaps gives "C:\SierraDocs\BitMaps".
    ''' </summary>
    Public modPathDirSie As String = "\Sistemas SIERRA"
    Public modPathDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
    Public modPathDirIns As String = "\Costos\Insumos"
    Public modPathDirRec As String = "\Costos\Recetas"
    Public modPathSierraDocs As String = "\SierraDocs"
    Public modPathSierraDocsBitMaps As String = "\SierraDocs\BitMaps"
    Public modPathInsumos As String = "\SierraDocs\BitMaps\Insumos"
    Public modPathRecetas As String = "\SierraDocs\BitMaps\Recetas"

    ''' <summary>
    ''' Mid(CurDir, 1, 2) keeps the first two characters of the current directory when the module
    ''' starts. For example, "D:\Apps\Sie" gives "D:", and this path becomes "D:\SierraDocs\Imag".
    ''' The prefix is fixed at that moment, so changing the current directory later does not update
    ''' these four paths.
    ''' </summary>
    Public modPathImag As String = Mid(CurDir, 1, 2) & "\SierraDocs\Imag"
    Public modPathPdf As String = Mid(CurDir, 1, 2) & "\SierraDocs\Pdf"
    Public modPathLics As String = Mid(CurDir, 1, 2) & "\SierraLics"
    Public modPathBD As String = Mid(CurDir, 1, 2) & "\SierraBD"

    Public modDataView As New DataView
    ''' <summary>
    ''' A bound of 10 gives 11 elements, indices 0 through 10. The same applies to the two arrays
    ''' below.
    ''' </summary>
    Public modPrv(10) As String
    Public modTot(10) As Decimal
    Public modLicMacAdr(10) As String

    Public modImagen As Image
    Public modstrImagen As String

    Public modVersionSoftware As String = "Feb-2009"
    Public modSistema As String = "13"
    Public modMaxSistemas As Integer = 50

    Public modConVta As String

    Public modAccesoAutorizado As Boolean

    ' Variables de Nombre usuario y empresa
    Public modNombreEmpresa As String
    Public modNombreUsuario As String
    Public mSup As String
    Public mCat As String
    Public mSub As String
    Public mPlu As String

    'Variables Generales de Logotipo, Serie y Licenciamiento
    Public modLogoSierra As String
    Public modLogoGrande As String
    Public modLogoChico As String
    Public modLogoSolo As String

    Public modSierraNet As String
    Public modClaveLicencia As String

    'Insumos y Recetas
    Public modCodigo As String
    Public modClaveIns As String
    Public modClaveNom As String
    Public modClaveUco As String
    Public modClaveBas As String
    Public modClaveRec As String
    Public modGpoSel As String
    Public modMarTip As String
    Public modPorc As String
    Public modClaveUpc As String
    Public modCanImp As String
    Public modConcContab As String
    Public modConc As String
    Public modFecha As String
    Public modMsgTra As String
    Public mAlm As String

    'Passwords
    Public modPassword As String
    Public modPasswordAcceso As String
    Public modClaveUsuario As String
    Public modClaveUsuarioAcceso As String
    Public modNombreUsuarioAcceso As String

    'Ordenes de Compra
    Public modTipo As String
    Public modFacturar As String
    Public modAutorizaciones As String
    Public modAno As String
    Public modOpciones As String
    Public modFecImp As String
    Public modFecSta As String
    Public modPolCheck As String

    Public modForCve As String

    Public modVectorAnos As String
    Public modVecSel As String
    Public modClaveGpo As String
    Public modClaveSel As String
    Public modStrSort As String
    Public modStrFiltro As String

    Public modClave As String
    Public modNol As String
    Public modNoc As String

    Public modRep As Integer
    Public modRepBas As Integer
    Public modRepRec As Integer
    Public modStaRep As Integer

    Public modTip As Integer
    Public modRecVer As Integer
    Public modRecPv As Integer
    Public modRecMc As Integer
    Public modTotRec As Integer
    Public modInsMp As Integer
    Public modInsMo As Integer
    Public modInsEq As Integer
    Public modBas As Integer
    Public modIns As Integer
    Public modAli As Integer
    Public modBeb As Integer
    Public modTotPlus As Integer
    Public modPlus As Integer

    Public modTipCom As Integer

    Public modInsTot As String

    Public modAlmCom As String
    Public modAlmVta As String

    Public modDes As String
    Public modClaveIva As String

    Public modTip2 As String

    Public modGrupo As String
    Public modNombreGrupo As String
    Public modClaveCiudad As String
    Public modClavePol As String

    Public modClaveAlm As String     'Proveedores
    Public modClaveCnt As String
    Public modNomCta As String
    Public modVecCC As String
    Public modCtaContab As String
    Public modCtaIva As String
    Public modNomCtaIva As String
    Public mMail As String

    Public modCtaComPrv As String
    Public modNomComPrv As String
    Public modCtaComCli As String
    Public modNomComCli As String


    Public modClaveZon As String             'Variables de Clientes
    Public modClaveTri As String
    Public modClavePais As String

    Public modRepIns As Integer
    Public modStaConc As Integer
    Public modPos As Integer
    Public modIntCnx As Integer
    Public modAc As Integer

    Public modTotal As Decimal
    Public modActual As Decimal
    Public modPor As Decimal

    'Globales de imágenes joya
    Public mdblLic As Decimal
    Public modMac As String
    Public modAutorizaLicencia As Boolean

    'Globales de estados de Resultados Presupuestado
    Public modBalRes As String
    Public modCtaRes As String
    Public modCtaAju As String
    Public modStaExhRep As String

    Public modTit As String
    Public modSalPrm As String
    Public modSalPrmDia As String
    Public modVecSup As String
    Public modVecPrm As String
    Public modVecRep As String
    Public modIva As String
    Public modIvaInc As String
    Public modFechas As String
    Public mTipRep As Integer

    Public modTitRep As String
    Public modTitRep2 As String
    Public modTitRep3 As String

    Public modDecIva As Decimal
    Public modDecPiv As Decimal
    Public modDecUsoHer As Decimal
    Public modDecInd As Decimal
    Public modPctoMin As Decimal
    Public modPctoMax As Decimal
    Public modRecMin As Decimal
    Public modRecMax As Decimal

    Public modNomMes As String
    Public modDia As String           'Fechas del IMSS
    Public modMesOpe As String
    Public modVecAud As String        'Estado de Resultados Presupuestado
    Public modExhPol As String

    Public modClavePrv As String
    Public modClaveCli As String

    Public mAgente As String          'Agentes y Ventas
    Public modDom As String
    Public modCol As String
    Public modCiu As String
    Public modRfc As String
    Public modFol As String
    Public modFolDg As String
    Public modFolMa As String

    Public modRepPer As String        'Comisiones por personal
    Public modNomRepPer As String
    Public modGpo As String
    Public modNomGpo As String
    Public modSel As String
    Public modNomSel As String

    Public modImptxt As String                'Variables pata Reporte de costeo
    Public modVecCom As String
    Public modVecFac As String

    ''' <summary>
    ''' Dim at module level is Private, so this flag is visible only inside this module, unlike the
    ''' Public fields around it.
    ''' </summary>
    Dim bolError As Boolean
    Public modConf As String
    Public mDes As String

    Public modTca As Decimal
    Public modDecTot As Decimal
    Public modTabIva As Integer
    Public modStaIva As Integer
    Public modMon As Integer
    Public ModBan As Integer
    Public mRep As Integer
    Public mintTipRep As Integer
    Public mReq As Integer
    Public mSuperv As Integer
    Public mStaReq As Integer

    Public modAdu As String
    Public modMoneda As String

    Public modFiltros As String

    Public modForFac As String
    Public modClaveCat As String

    Public modAutIva As String
    Public modAutTca As String
    Public modAutMon As String
    Public modAutPco As String

    Public modExhFac As String
    Public modStaRei As String
    Public modIntCnt As String

    Public modClaveTipPol As String
    Public modPedImp As String
    Public modNomTipPolPro As String

    Public modStaCnx As String
    Public mResolucion As String
    Public mRes As Integer

    ''' <summary>
    ''' Holds a reference to a grid, not a copy. The grid stays reachable from here after its form
    ''' closes, until this field is set to something else.
    ''' </summary>
    Public mGrd As DataGrid
    Public mGrdView As DataGridView
    Public mCodAgr As String
    Public modCta As String
    Public modClaveConc As String
    Public modNomCec As String
    Public mCveSat As String

    Public mIva0 As Decimal
    Public mIva1 As Decimal
    Public mIva2 As Decimal
    Public mIva3 As Decimal
    Public mCopia As String

    'Globales de envío de correo
    Public mSvrSmtp As String
    Public mCveSmtp As String
    Public mSegSmtp As String
    Public mPtoSmtp As String
    Public mDeEmi As String
    Public mPswEmi As String
    Public mAsuEmi As String
    Public mMsgEmi As String

    Public mDeEmiAlt As String
    Public mPswEmiAlt As String

    Public mCveIdeCli As String
    Public mCveIdePrv As String

    Public mUrlSvrCorp As String

    'Facturación electrónica
    Public mPrv As String
    Public mDesEsp As String
    Public mDesLey As String
    Public mFecEnt As String
    Public mHorEnt As String
    Public modFiltro As String
    Public mFac As String
    Public mFec As String

    Public mLicSvrCorp As String          'Licencia proporcionada por el Servidor Corporativo
    Public modComent As String            'Comentarios en las ordenes de compra

    'Interfase
    Public mdecAnt As Decimal
    Public mDecSal As Decimal

    Public modDecPorIva As Decimal
    Public modCp As String

    Public strTipo As String
    Public strActividad As String
    Public mTelCli As String

    Public modCurp As String

    'Globales para activar el envío de facturas automáticas
    Public mMailRem As String
    Public modFac As String
    Public mTipPre As Integer

    'Variaciones de Precio y Tiempos Extra
    Public modForPre As String        'Mensajes en impresiones
    Public modMensaje2 As String
    Public modLugExp As String        'Lugar de Expedición de la factura

    'Globales Estables del programa
    Public banOc As Integer
    Public modAut As Integer
    Public mSel As Integer

    Public mMet As Integer
    Public mCerSes As Integer
    Public mintCnt As Integer
    Public mMulRem As Integer
    Public mTest As String

    'Variables para el envío de correos
    Public mAsunto As String
    Public mMensaje As String
    'Variables para las autorizaciones de los pdv
    Public mVecAutPdv As String

    'Validacion de estructura de folios
    Public mPswUsr As String
    Public mPswDoc As String
    Public mPswSft As String
    Public mPswUti As String
    Public mPswSql As String
    Public mPswBd As String
    Public mPswSrv As String          'Password de las licencias de servidor de la PC
    Public mPswLic As String          'Password de las licencias validadas de Servidor
    Public mPathOrdCom As String

    'Variables del CDK
    Public mCli As String
    Public mClave As String
    Public mClaveDes As String

    Public mPathUrl As String
    Public modClaveAge As String
    Public mstrUrl As String
    Public mstrPathSvrSqlSft As String

    Public modLicPc As String
    Public mMsgLic As String
    Public modClaveCen As String
    Public modClaveCec As String
    Public mCveIesp As String
    Public mBolErrorSS As String
    Public modAge As String

    Public mErrorLeerSvr As Boolean

    Public mPathDocTrf As String
    Public modMsgTipoTra As String

    Public modCnr As String

    Public modAutorizacionesDemo As String
    Public modManualSis As String
    Public modPathMan As String

    'Globales que se utlizarán para hacer el calculo de los días que he usado el software
    Public mFecVal As String
    Public mCve As String
    Public mExisteLicSs As Boolean
    Public mBolValUtiKeyDoc As Boolean
    Public mbolError As Boolean

    Public mSta As String

    Public mCod As String
    Public modCveNum As String

    'Variables para el Manejo de Líneas de Pdu
    Public mVecLic As String

    'Variables para el manejo de Zonas
    Public modZon As String
    Public modNomZon As String

    '25 de Marzo de 2009
    'Variable para determinar si se buscan todos los proveedores
    Public mHoj As String

    'Globales para la definidicón de cufe y label
    Public mDocF As String
    Public mNumPrv As String

    Public mCnxPdv As String
    Public mCnxOpe As String
    Public mCnxCxp As String
    Public mCnxCnt As String
    Public mCnxDot As String
    Public mNomSvr As String
    Public mTipCnx As String
    Public mVecCnx As String

    Public modStaCnxDot As String
    Public modStaCnxCxp As String

    Public mTel As String
    Public mTelRem As String
    Public mEmaRem As String

    Public mMsg As String


#Region "Modo Seguridad"

    ''' <summary>
    ''' One instance serves every call to Registra_seguridad, and each call overwrites the values
    ''' left by the previous one.
    ''' </summary>
    Public claRegSeg As New claseRegistraSeguridad

#End Region

    Public intLongReg As Integer = 1024     'Longitud del sistema

    Public mSvr As String = "orders-server.example"

    Public mTimeOut As Integer = 160

    Public mWidht As Integer = 1024
    Public mHeight As Integer = 768

    ''' <summary>
    ''' Writes one entry to the security log for the signed-in user. Set strTipo and strActividad
    ''' before calling. modNombreUsuarioAcceso and strActividad must not be Nothing, because Trim is
    ''' called on them. The user number and the type are passed through untrimmed.
    ''' </summary>
    Public Sub Registra_seguridad()

        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        ' Runs only after all four values are assigned, so the entry carries this call's data and
        ' not leftovers from the previous call.
        claRegSeg.Registra_Seguridad()

    End Sub

    ''' <summary>
    ''' La vista que se liga a una rejilla de sólo lectura: la misma si tiene renglones; vacía, una
    ''' vacía aparte sin renglón nuevo. En Mono la rejilla sin ligar se cae al dejar o tomar el foco,
    ''' y ligada otra vez a su vista ya vacía deja de seguir CurrentRowIndex al llenarse. Ligada a la
    ''' vacía, Mono da CurrentRowIndex 0 (no -1): quien lo use revisa también Count.
    ''' </summary>
    Public Function Vista_Rejilla(ByVal dav As DataView) As DataView
        If dav.Table Is Nothing Then Return Nothing ' aún sin leer
        If dav.Count > 0 Then Return dav
        Dim davVacia As DataView = dav.Table.Clone().DefaultView
        davVacia.AllowNew = False
        Return davVacia
    End Function

    ''' <summary>
    ''' La vista de renglones de una captura, para ligarla a su rejilla: vacía, sin renglón nuevo (en
    ''' Mono, vacía y con renglón nuevo se cae al tomar el foco); antes de AddNew se vuelve a permitir.
    ''' </summary>
    Public Function Vista_Captura(ByVal dav As DataView) As DataView
        dav.AllowNew = dav.Count > 0
        Return dav
    End Function

    ''' <summary>
    ''' Quita la marca de los renglones de dav, la lista aún ligada a grd, antes de ligarle otra: en Mono
    ''' lo marcado con Select seguiría marcado en la lista nueva, y si es más corta el siguiente clic
    ''' lanzaría IndexOutOfRange.
    ''' </summary>
    Public Sub Desmarcar_Renglones(ByVal grd As DataGrid, ByVal dav As DataView)
        For intR As Integer = 0 To dav.Count - 1 : grd.UnSelect(intR) : Next
    End Sub

    ''' <summary>
    ''' Texto tecleado para un LIKE de RowFilter: * % [ ] van entre corchetes y cuentan como letras
    ''' (un comodín en medio o un corchete suelto hacen inválido el patrón).
    ''' </summary>
    Public Function Texto_Like(ByVal strTexto As String) As String
        Return System.Text.RegularExpressions.Regex.Replace(strTexto, "[\[\]*%]", "[$0]")
    End Function

#Region "Estructuras del Sistema"

    'Registro de Empresa que se carga al seleccionar una Empresa
    Public Structure LicenciaTemporal
        Dim Licencia As String
        Dim NombreFiscal As String
        Dim Codigo As String
    End Structure

    'Registro de Empresa que se carga al seleccionar una Empresa
    Public Structure RegEmpresa
        Dim strNombreEmpresa As String
    End Structure

    'Registro de Computadora
    Public Structure RegistroCnt
        Dim Registro As String
    End Structure

    'Registro de Computadora para las licencias de los pdv
    Public Structure RegistroLicPc
        Dim RegLicPc As String
    End Structure

    ''' <summary>
    ''' Members declared with Dim in a Structure are Public. Assigning a RegistroLicencia copies
    ''' every field, so changing the copy leaves the source unchanged. Each string field starts as
    ''' Nothing until it is set.
    ''' </summary>
    Public Structure RegistroLicencia
        Dim Licencia As String
        Dim NombreFiscal As String
        Dim Codigo As String
        Dim Clave As String
        Dim Autorizaciones As String
        Dim StatusPrueba As String
        Dim FechaPrueba As String
        Dim NumeroAut As String
        Dim NumeroSta As String
        Dim NumRemAut As String
        Dim LicPc As String
        Dim Cnx As String
        Dim ValidBin As String
    End Structure


    Public Structure RegistroServidor
        Dim RegistroSql As String
    End Structure

    Public Structure RegistroTem
        Dim RegTem As String
    End Structure


#End Region

End Module


End Namespace
