Imports System.Data.SqlClient
Imports System.IO

Namespace SelraRix
Partial Public Class frmOrd_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Eventos Load, Closed"
    ''' <summary>
    ''' Runs every startup check in a fixed order and closes the form at the first one that fails.
    ''' mMet decides how a failure is reported: mode 0 shows a message box, and modes 1 and 2 write
    ''' strMsgLog through Grabar_ErrLog. Each Me.Close here also raises the Closed handler below.
    ''' The connection strings are built step by step, and each is built before the test or update
    ''' that reads it.
    ''' </summary>
    Private Sub frmCom_MenuPrincipal_Load(ByVal sender As System.Object,
                                          ByVal e As System.EventArgs) Handles MyBase.Load
        Dim clsVerAutSftSierra As dllInstServSierra.claInstServSierra
        Dim clsActSsDat As dllActualizaSsDat.claActSsDat
        Dim clsActSsKey As dllActualizaSsKey.claActSsKey
        Dim clsLogoS As claseLogoSierra
        Dim clsResizeParent As claseResizeForm
        Dim clsValidaFormatoFecha As claseValidarFormatoFecha
        Dim clsVerAutoriza As claseVersionAutorizada
        Dim dtmFecha As Date
        Dim clsInsLic As claseInstalaLicencia


        'En el arranque del sistema se hace la conección a la base de datos del 
        'programador

        mVecCnx = StrDup(10, "0")

        ' mMet has to be read first, because nearly every later branch selects on it.
        Leer_mMet()
        Select Case mMet

            Case 0     'Proceso normal (cumbre.txt existe)

                ' The single-instance check runs only in mode 0 and only when cumbre.txt is absent
                ' from strPathDocs. When the file exists, or the mode is 1 or 2, several copies
                ' may run.
                If File.Exists(strPathDocs & "\cumbre.txt") = True Then

                Else

                    ' The process's own name is used, so any other running process with the same
                    ' name counts. A result of 2 or more means another copy is already running.
                    If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
                        Beep()
                        MessageBox.Show("Este sistema ya está en ejecución...", "Ordenes de compra", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                        Me.Close()
                        Exit Sub
                    End If
                End If

            Case 1, 2  'No existe cumbre.txt porque se opera desde un servidor

        End Select

        'Win7=32bits
        'strProgramFiles=C:\Program Files(x86)
        'Win7=64bits
        'strProgramFiles=C:\Program Files
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' On a 64-bit processor architecture the 32-bit Program Files folder is used; otherwise
        ' the plain Program Files variable is used. strPF later forms the path to ss.dat.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        'Validar si existe la utilería KeyDoc

        '-------------------------------------------------------------------------
        claValUtiKeyDoc.ValidarUtiKeyDoc()
        ' A True flag after the utility check ends startup at once, with no message from this
        ' method.
        If mBolValUtiKeyDoc = True Then
            Me.Close()
            Exit Sub
        End If
        '-------------------------------------------------------------------------
        clsVerAutSftSierra = New dllInstServSierra.claInstServSierra
        clsVerAutSftSierra.Instalar_ServicioSierra() 'Instala o actualiza el servicio

        ' mSvr is read as it stands at this point, and the URL is built without checking whether
        ' it is empty.
        mPathUrl = "http://" & mSvr

        'Instala SsDat si es la primera instalación
        clsActSsDat = New dllActualizaSsDat.claActSsDat
        clsActSsDat.Instalar_SsDat()
        ' The install step runs before the read, so a first installation gets ss.dat in place
        ' before its values are loaded.
        Leer_SsDat()

        'Determina si existe el archivo ss.dat

        strPathSsDat = strPF & strDirUti & "ss.dat"


        ' The then-branch is empty; only a missing ss.dat leads to action.
        If File.Exists(strPathSsDat) = True Then

        Else
            Select Case mMet
                Case 0
                    Beep()
                    MessageBox.Show("No localizó el archivo ss.dat" & vbCr &
                                    "Comuniquese a Cumbre...", "No autorizado",
                                    MessageBoxButtons.OK, MessageBoxIcon.Stop)

                Case 1, 2
                    strMsgLog = "No localizó el archivo ss.dat"
                    Grabar_ErrLog()
            End Select
            Me.Close()
            Exit Sub
        End If

        ' An empty mPswUsr after reading ss.dat is treated the same as a missing file and gets the
        ' same message.
        If mPswUsr = "" Then
            Select Case mMet
                Case 0
                    Beep()
                    MessageBox.Show("No localizó el archivo ss.dat" & vbCr &
                                    "Comuniquese a Cumbre...", "No autorizado",
                                    MessageBoxButtons.OK, MessageBoxIcon.Stop)

                Case 1, 2
                    strMsgLog = "No localizó el archivo ss.dat"
                    Grabar_ErrLog()
            End Select
            Me.Close()
            Exit Sub
        End If

        'Validación de la fecha del sistema en el computador
        '-----------------------------------------------------------------------------------------------------------------
        Try
            ' If mFecVal cannot be converted to a Date, today's date is used, so the check below
            ' always passes in that case.
            dtmFecha = mFecVal
        Catch ex As Exception
            dtmFecha = Today.Date
        End Try

        ' A computer clock behind the stored date is rejected. If the stored date is 10 March and
        ' the clock says 9 March, startup stops.
        If Today.Date < dtmFecha Then
            Select Case mMet
                Case 0
                    Beep()
                    MessageBox.Show("La fecha de su computadora es incorrecta..." & vbCr & "Comuniquese a Cumbre...", "No autorizado",
                                    MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Case 1, 2
                    strMsgLog = "La fecha de su computadora es incorrecta"
                    Grabar_ErrLog()
            End Select
            Me.Close()
            Exit Sub
        End If
        '-----------------------------------------------------------------------------------------------------------

        windir = Environment.GetEnvironmentVariable("windir")
        strVerSO = Environment.OSVersion.Version.Major
        strClaveAnos = "0001"
        ' The years vector starts as 200 spaces and is filled later by Leer_VectorAnos.
        modVectorAnos = Space(200)

        ' This builds the BDSeg and BDOpe connection strings and sets modCnx from modAccBD, so it
        ' must run before the BDSeg test below.
        Define_conexion()

        '-------------------------------------------------------------------------
        clsValidaFormatoFecha = New claseValidarFormatoFecha
        clsValidaFormatoFecha.ValidaFormatoFecha()
        bolAutorizafecha = clsValidaFormatoFecha.bolAutorizaFecha
        ' A False authorisation from the date-format check closes the form without a message from
        ' this method.
        If bolAutorizafecha = False Then
            Me.Close()
            Exit Sub
        End If

        Select Case mMet
            Case 0
                frmMsgConecSql.Show("Conectando a servidor SQL")
                ' Any non-empty return is the error text of a failed open. Only mode 0 shows the
                ' progress form before the test.
                If PruebaConexion_BDSeg("", "", "") <> "" Then
                    frmMsgConecSql.Close()
                    modAccesoAutorizado = False
                    Me.Close()
                    Exit Sub
                Else
                    frmMsgConecSql.Close()
                End If

            Case 1, 2
                If PruebaConexion_BDSeg("", "", "") <> "" Then
                    frmMsgConecSql.Close()
                    modAccesoAutorizado = False
                    Me.Close()
                    Exit Sub
                End If

        End Select

        'Carga de parámetros de imagenes
        Carga_ParametrosImagenes()

        '----------------------------Licencia-----------------
        'Primero Leer la licencia que hubiere grabada en SsKey.dat
        Leer_LicenciaTemporal()

        Leer_Licencia_SSkey()
        ' Without a licence read from the key file, startup stops here.
        If mExisteLicSs = False Then
            Me.Close()
            Exit Sub
        End If

        ' The key joins the licence code and the PC licence with an underscore, so "ABC" and "123"
        ' give "ABC_123".
        strKey = modClaveLicencia & "_" & modLicPc
        clsActSsKey = New dllActualizaSsKey.claActSsKey
        clsActSsKey.AutSsKey(strKey, modAccBD, modClaveLicencia, modNomSvrSql)

        '------------------------------------------------------
        claLeerSSkey.LeerSSkey()
        ' The authorisations come from strAutorizacionesSS, which LeerSSkey is expected to fill.
        modAutorizaciones = strAutorizacionesSS
        If modCnx = 2 Then          'Cliente Servidor
        Else                        'Autónoma ó Red
        End If

        clsInsLic = New claseInstalaLicencia
        clsInsLic.Instala_licencia()

        ' strCnx keeps the current modCnx, and it is copied back after the usage check.
        strCnx = modCnx

        '-------verificación de uso------------------------------------------------------------------------
        mSta = "1"
        ' Any exception in this block, including a failed connection to the licence database,
        ' skips the status and usage checks. The catch then loads the licence through
        ' Leer_Licenciaxxx and uses the not-found vector for mVecAutPdv.
        Try
            strCnnBDAut = "Data Source=servidorlicencias.example,1433" &
                          ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=BDAut"
            cnnBDAut.ConnectionString = strCnnBDAut
            cnnBDAut.Open()

            Leer_StatusActivo()
            ' An inactive status stops startup before Verificar_Uso runs.
            If mSta = "0" Then
                Select Case mMet
                    Case 0
                        MessageBox.Show("Su licencia no está activa." & vbCr &
                                        "Comuniquese a Grupo Cumbre...", "No autorizado...", MessageBoxButtons.OK,
                                        MessageBoxIcon.Stop)
                    Case 1, 2
                        strMsgLog = "Su licencia no está activa"
                        Grabar_ErrLog()
                End Select
                Me.Close()
                Exit Sub
            End If

            Verificar_Uso()
            cnnBDAut.Close()
            cnnBDAut.Dispose()
        Catch ex As Exception
            Leer_Licenciaxxx()
            mVecAutPdv = strVecAutPdvNoEnc
        End Try

        modCnx = strCnx
        ' The access code maps to modCnx 0, 1 or 2 in the same way as in Asigna_modCnx. Any
        ' unlisted code gives 0.
        Select Case modAccBD
            Case "010010"  'Autónoma
                modCnx = 0
            Case "010110"  'Red
                modCnx = 1
            Case "011010"  'Cliente-Servidor
                modCnx = 2
            Case Else
                modCnx = 0
        End Select

        '-------------Cambio Enero 2012--------------------
        claLeerLicmacAdr.Leer_LicenciaMac()
        ' The licence read for this machine has to equal the authorised one. In mode 0 the message
        ' shows the machine's licence so it can be reported.
        If mLicPc <> mLicAutPc Then
            Select Case mMet
                Case 0
                    MessageBox.Show("Este sistema no está autorizado" & vbCr &
                                    "para operar en esta pc." & vbCr &
                                    "La licencia de esta pc es " & mLicPc.ToString & "", "Sistema no autorizado ",
                                    MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Case 1, 2
                    strMsgLog = "Este sistema no está autorizado"
                    Grabar_ErrLog()
            End Select

            Me.Close()
            Exit Sub
        Else
            ' On a match the machine licence goes into status panel 6.
            sbaPrincipal.Panels(6).Text = mLicPc
        End If
        '--------------------------------------------------
        modAutorizaLicencia = False
        '-------------Cambio Enero 2012--------------------
        claLic.ClaveLicencia = modClaveLicencia
        claLic.NombreFiscal = modNombreEmpresa
        claLic.Codigo = modCodigo
        claLic.Sistema = modSistema
        ' The four properties above have to be set before Autoriza_Licencia, which reports its
        ' result through bolAutorizaLicencia.
        claLic.Autoriza_Licencia()
        '--------------------------------------------------
        bolAutorizaLicencia = claLic.bolAutorizaLicencia
        If bolAutorizaLicencia = False Then
            modAccesoAutorizado = False
            Me.Close()
            Exit Sub
        End If
        '-------Nuevo 17 enero 2011------------------------------------------------------------
        clsVerAutoriza = New claseVersionAutorizada
        ' The version check signals rejection only through modAccesoAutorizado, which is tested
        ' right after.
        clsVerAutoriza.Validar_VersionAut()
        If modAccesoAutorizado = False Then
            Me.Close()
            Exit Sub
        End If
        '-----------------------------------------------------------------------------


        'Declara opciones de menú

        'Pregunta acceso en modo normal solamente
        Dim frmAcc As frmOrd_Acceso
        ' Only mode 0 asks for a login. Mode 1 fixes the user as supervisor "9999", and mode 2
        ' does neither.
        Select Case mMet
            Case 0
                frmAcc = New frmOrd_Acceso
                Verifica_Usr()
                ' intUsr 0 means Verifica_Usr found no user to reuse, so the access dialog is
                ' shown. A True modPassword after the dialog accepts the user.
                If intUsr = 0 Then
                    frmAcc.ShowDialog()
                    If modPassword = True Then
                        Actualiza_Usr()
                    Else
                        modAccesoAutorizado = False
                        Me.Close()
                        Exit Sub
                    End If
                End If
            Case 1      ' Acceso Intelisis
                modClaveUsuario = "9999"
                modClaveUsuarioAcceso = "9999"
                modNombreUsuario = "SUPERVISOR"
                modNombreUsuarioAcceso = "SUPERVISOR"
        End Select

        ' Timer2 counts ticks and periodically starts Timer1, which rotates the logo image.
        Timer2.Enabled = True
        sbaPrincipal.Panels(0).Text = modClaveLicencia
        sbaPrincipal.Panels(1).Text = modNombreEmpresa
        sbaPrincipal.Panels(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels(3).Text = modNombreUsuarioAcceso

        strUsuarioSistema = modClaveUsuario & modSistema  'Por ejemplo 0039(usuario) y 0002(sistema bdh)


        Leer_Opciones()
        Select Case mMet
            Case 0
                Leer_Opciones()
                ' intOpc 0 means no options are assigned to the user, and startup stops.
                If intOpc = 0 Then
                    Select Case mMet
                        Case 0
                            MessageBox.Show("No tiene opciones asignadas." & vbCr &
                                            "El supervisor debe autorizarle opciones, " & vbCr &
                                            "en el Sistema de Seguridad.", "Status", MessageBoxButtons.OK,
                                            MessageBoxIcon.Warning)

                        Case 1, 2
                            strMsgLog = "No tiene opciones asignadas"
                            Grabar_ErrLog()
                    End Select
                    Me.Close()
                    Exit Sub
                End If

            Case 1, 2
                ' In modes 1 and 2 the vector is 200 "1" characters, so every option position
                ' checked later is enabled.
                modOpciones = StrDup(2 * 100, "1")

        End Select



        strVectorOpciones = modOpciones            ' 0 significa nó 1 significa sí
        Leer_VectorAnos()

        ' Each system has a 4-character year slot in the vector. With modSistema 2 this reads
        ' characters 5 to 8.
        modAno = Mid(strVectorAnos, 4 * (modSistema - 1) + 1, 4)
        ' The operations database name joins the licence and year, so licence "ABC123" and year
        ' "2019" give BDOpe_ABC123_2019.
        modstrBDOpe = "BDOpe" & "_" & modClaveLicencia & "_" & modAno
        modstrBDDot = "BDDot" & "_" & modClaveLicencia

        modstrcnnBDDot = "Data Source=" & modSvrSql &
                         ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=" & modstrBDDot &
                         ";POOLING=FALSE"

        modstrcnnBDOpe = "Data Source=" & modSvrSql &
                         ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe &
                         ";POOLING=FALSE"

        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno

        modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"

        'Modificación Enero 2013 A partir de enero 2013 se identificará la instancia del punto de venta que maneja TPVREST
        'Primero leer InstPdv.txt   si existe; de ese path tomar la instancia      Si InstPdv.txt no existe tomar en cuenta modSvrSql
        strLinea2 = ""
        Try
            ' The first two characters of the current directory are its drive, such as "D:", so
            ' the file is looked for on that drive.
            strLinea = Mid(CurDir(), 1, 2) & "\CumbreDocs\InstPdv.txt"
            objStreamReader = New StreamReader(strLinea)
            ' Only the first line is read, and it is taken as the SQL instance for BDPdv. A
            ' missing or unreadable file leaves strLinea2 empty.
            strLinea2 = objStreamReader.ReadLine()
            objStreamReader.Close()
        Catch ex As Exception
            If objStreamReader IsNot Nothing Then
                objStreamReader.Close()
            End If
        End Try

        modstrBDPdv = "BDPdv"
        ' An empty line falls back to modSvrSql as the instance.
        If strLinea2 = "" Then
            modstrCnnBDPdv = "Data Source=" & modSvrSql & ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
        Else
            modstrCnnBDPdv = "Data Source=" & strLinea2 & ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
        End If
        '****************************************************bases autónomas*******************
        If PruebaConexion_BDPdv("", "", "") <> "" Then     ' Red
            ' When BDPdv cannot be opened, the remote payables and accounting settings are
            ' cleared. Otherwise Leer_Instancias may supply them.
            strLicCnt = ""
            strLicCxp = ""
            strSvrCxp = ""
            strSvrCnt = ""
        Else     ' Cliente servidor
            Leer_Instancias()
        End If

        ' An empty payables licence or server falls back to the main licence and the main SQL
        ' server.
        If strLicCxp = "" Then
            strLicCxp = modClaveLicencia
        End If

        If strSvrCxp = "" Then
            strSvrCxp = modSvrSql
        End If

        'strSvrCxp Puede venir desde instalador: Sí existe usa este valor; 
        'Si no existe(definir como cadena vacía) usa el valor definido en el primer renglón del menú principal (modSvrSql)

        'strLicCxp Puede venir de intelisis al migrar: Existe usa este valor
        '                             Ó desde el instalador de la versión actualizada (9.1.3.18616)
        '                             Ó definirlo si es una instalación virgen
        '                             Si no existe: definir un espacio para leerlo del instalador 
        '                             Ó se define en este proceso: strLicCxp=modClaveLic

        'Modificación Enero 2015 para instancia remota
        modstrBDCxp = "BDCxp_" & strLicCxp & "_" & modAno

        ' Unlike the other databases, payables uses strSvrCxp as its data source, which may be a
        ' remote instance.
        modstrcnnBDCxp = "Data Source=" & strSvrCxp & ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=" & modstrBDCxp & ";POOLING=FALSE"
        ' This tests the payables connection and sets modStaCnxCxp before the year can change the
        ' database names below.
        Conexion_a_Cxp()

        Select Case mMet
            Case 0
                ' The option at position intAA decides whether the operating year is chosen at
                ' all.
                If Mid(strVectorOpciones, intAA, 1) = "1" Then
                    If intUsr = 0 Then   'Acceso solicita entrada del año de operación.
                        Dim frmAAa As New frmOrd_AnoOperacion
                        frmAAa.ShowDialog()
                    Else                ' No solicita acceso Paso modAno por el año de la fecha del sistema
                        modAno = Today.Year.ToString
                        Try
                            ' Keeping 13 characters keeps "BDOpe_", a 6-character licence and the
                            ' underscore. So "BDOpe_ABC123_2019" becomes "BDOpe_ABC123_" plus the
                            ' current year. Other licence lengths cut the name at a different
                            ' point.
                            modstrBDOpe = Mid(modstrBDOpe, 1, 18 - 5) & modAno
                        Catch ex As Exception
                        End Try
                        Try
                            modstrBDCnt = Mid(modstrBDCnt, 1, 18 - 5) & modAno
                        Catch ex As Exception
                        End Try
                        '*************************************************************************************
                        'CXP
                        '***************************************************************************************
                        'Modificación Enero 2015 para instancia remota
                        Try
                            ' The payables name is cut the same way, so a payables licence of
                            ' another length changes what is kept.
                            modstrBDCxp = Mid(modstrBDCxp, 1, 18 - 5) & modAno
                        Catch ex As Exception
                        End Try
                    End If


                    ' The Ope and Cnt strings are rebuilt from the names that may have changed.
                    ' The payables string is not rebuilt here.
                    modstrcnnBDOpe = "Data Source=" & modSvrSql & ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"

                    modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"

                End If
            Case 1

        End Select

        '--
        'Prueba de abrir la BDOpe previa a actualizarla
        If PruebaConexion_BDOpe("", "", "") <> "" Then
            ' A failed test on the operations database for the chosen year stops startup before
            ' the schema update.
            frmMsgConecSql.Close()
            modAccesoAutorizado = False
            Me.Close()
            Exit Sub
        End If

        '-Actualizar las bases---------------------------------------26/11/2009--------------

        Dim clsActBDOpe As dllActualizaBDOpe.claActBDOpe

        clsActBDOpe = New dllActualizaBDOpe.claActBDOpe
        ' AutVerOpe returns True on error, meaning the installed software cannot work with this
        ' database. It needs the final Cnt and Ope strings, so they are built first.
        bolError = clsActBDOpe.AutVerOpe(modstrcnnBDCnt, modstrcnnBDOpe)
        If bolError = True Then
            Select Case mMet
                Case 0
                    Beep()
                    MessageBox.Show("La versión instalada de su software no puede operar " &
                                    "con esta Base de Datos." & vbCr &
                                    "Instale la versión mas actualizada de software.", "Versión de software no compatible")
                Case 1, 2
                    strMsgLog = "La versión instalada de su software no puede operar con esta Base de Datos"
                    Grabar_ErrLog()
            End Select

            Me.Close()
            Exit Sub
        End If

        '-------------------------------------------------------------13/01/2010----------------

        Autoriza_Opciones()

        '---------------------------------------------------------------------------------------
        'Registra la entrada
        'strTipo(E entrada; S Salida)
        'strActividad Para indicar si cerró su sesión.
        strTipo = "E"
        ' The trailing period in "Entrada." marks a client-server session (modCnx 2) in the
        ' security log.
        If modCnx = 2 Then
            strActividad = "Entrada."
        Else
            strActividad = "Entrada"
        End If
        ' Registra_seguridad records the entry using strTipo and strActividad as set just above.
        Registra_seguridad()
        ' This flag becomes True only after every check has passed. The Closed handler reads it to
        ' decide whether to log an exit.
        modAccesoAutorizado = True

        '--Lectura del correo para mandar emails-----------------------------------------------
        Leer_Parametros()
        ' The first line is split on commas into an alternate sender and password, so "abc , def"
        ' gives "abc" and "def". A missing part leaves that value empty.
        strTxt = Mid(CurDir(), 1, 2) & "\CumbreDocs\Correo_ord.txt"
        mDeEmiAlt = ""
        mPswEmiAlt = ""
        If File.Exists(strTxt) = True Then
            FileOpen(1, strTxt, OpenMode.Input)
            ' An empty file gives an empty line, which Split turns into one empty element.
            If EOF(1) Then strLinea = "" Else strLinea = LineInput(1)
            Dim strArr() As String
            strArr = Split(strLinea, ",")
            Try
                mDeEmiAlt = strArr(0).Trim
            Catch ex As Exception

            End Try
            Try
                mPswEmiAlt = strArr(1).Trim
            Catch ex As Exception

            End Try
            FileClose(1)
        End If

        ' When position 143 of modVecCom is "1", the period is updated and the parameters are read
        ' again so they reflect the change.
        If Mid(modVecCom, 143, 1) = "1" Then
            Actualizar_Periodo()
            Leer_Parametros()
        End If

        Nombre_Mes()
        Calcular_UltDia()

        ' This runs after the options vector is final, because it enables menu items by position.
        Autoriza_botones()

        'Nombre del mes actual
        lblNomMes.Text = modNomMes

        '------Mostrar la versión del archivo del sistema----------------------
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        Conexion_a_Contabilidad()
        Validar_CarpetaDocTrf()

        strPath = "\Grupo Cumbre\Ordenes de Compra\"
        strSft = "SelraRix.Exe"
        strSft = strPF & strPath & strSft
        ' If the installed executable is not at the expected path, the running executable's
        ' version is shown instead.
        If File.Exists(strSft) = False Then strSft = Application.ExecutablePath
        Me.lblVer.Text = FileVersionInfo.GetVersionInfo(strSft).FileVersion

        ' Option position 37 marks the user as supervisor.
        If Mid(modOpciones, 37, 1) = "1" Then
            mSuperv = 1
        Else
            mSuperv = 0
        End If

        ' Modes 0 and 2 use folders on the current drive. Mode 1 uses the c share on the SQL
        ' server's machine through a UNC path.
        Select Case modCnx
            Case 0, 2
                mPathDocTrf = Mid(CurDir(), 1, 2) & "\CumbreDocs\DocTrf\"
                mPathOrdCom = Mid(CurDir(), 1, 2) & "\CumbreDocs\OrdenesDeCompra\"

            Case 1    'Servidor remoto
                mPathDocTrf = "\\" & modNomSvrSql & "\c" & "\CumbreDocs\DocTrf\"
                mPathOrdCom = "\\" & modNomSvrSql & "\c" & "\CumbreDocs\OrdenesDeCompra\"
        End Select

        'Cada 30 días Actualización automática de la versión del Software
        'Las fechas las resuelve
        Verifica_Version()

        ' These strings pair each database name with the server it uses, for display.
        mCnxPdv = modstrBDPdv & "  -  " & modSvrSql
        mCnxOpe = modstrBDOpe & "  -  " & modSvrSql
        mCnxCxp = modstrBDCxp & "  -  " & strSvrCxp
        mCnxCnt = modstrBDCnt & "  -  " & strSvrCnt
        mCnxDot = modstrBDDot & "  -  " & modSvrSql

        Me.Text = "Sistema Ordenes de Compra - Menú Principal" & StrDup(20, " ") & modClaveUsuarioAcceso & "  " & modNombreUsuarioAcceso

        Select Case mMet
            Case 0

            ' Mode 1 opens the purchase-order form modally and closes the menu when that form
            ' returns, so the menu is never used in this mode.
            Case 1    'Pedido
                Dim frmCom_OCa As frmOrd_OrdenesDeCompra
                Cursor.Current = Cursors.WaitCursor
                frmCom_OCa = New frmOrd_OrdenesDeCompra
                mStaReq = 0
                frmCom_OCa.ShowDialog()
                Cursor.Current = Cursors.Default
                Beep()
                Me.Close()
                Exit Sub
        End Select

        clsResizeParent = New claseResizeForm
        ' Resizing and centring come last, after all the checks that can close the form.
        clsResizeParent.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        clsLogoS = New claseLogoSierra
        clsLogoS.clase_ExhibeLogo()
        Try
            Me.picLogoM.Image = clsLogoS.clase_picLogo2m
        Catch ex As Exception

        End Try

        Try
            Me.Icon = clsLogoS.clase_icon
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Because this also runs when Load closes the form after a failed check, the close-session
    ''' dialog appears in those cases too.
    ''' </summary>
    Private Sub frmCom_MenuPrincipal_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        'Cerrar Sesión
        Cursor.Current = Cursors.WaitCursor
        Dim frmSalir As New frmOrd_CerrarSesion
        frmSalir.ShowDialog()
        frmSalir.Dispose()
        Cursor.Current = Cursors.Default

        'Registra la salida
        'strTipo(E entrada; S Salida)
        'strActividad Para indicar si cerró su sesión.
        strSiNo = "No"
        ' mCerSes 1, presumably set by the close-session dialog, deletes User.dat from the current
        ' drive, and the exit record says "Si". A failure to delete is ignored.
        If mCerSes = 1 Then
            Try
                Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\User.dat")
            Catch ex As Exception
            End Try
            strSiNo = "Si"
        End If

        ' The exit is recorded only when Load reached the end of its checks and set the flag True.
        If modAccesoAutorizado = True Then  'Sólo registra entrada/salida si fué autorizada()
            strTipo = "S"
            strActividad = "Salida  -  CS:" & strSiNo
            Registra_seguridad()
        End If
        Me.Visible = False
        Beep()
    End Sub
#End Region

    ''' <summary>
    ''' Each menu item is enabled when its option position is "1": position 1 for purchase orders
    ''' and position 28 for definitions.
    ''' </summary>
    Private Sub Autoriza_botones()
        If Mid(modOpciones, 1, 1) = "1" Then  'Autorizar orden de compra
            OrdenDeCompraToolStripMenuItem.Enabled = True
        Else
            OrdenDeCompraToolStripMenuItem.Enabled = False
        End If
        If Mid(modOpciones, 28, 1) = "1" Then  'Definir
            DefinirToolStripMenuItem.Enabled = True
        Else
            DefinirToolStripMenuItem.Enabled = False
        End If
    End Sub


End Class
End Namespace
