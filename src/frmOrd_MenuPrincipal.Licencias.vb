Imports System.IO

Namespace SelraRix
Partial Public Class frmOrd_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ss.dat (Program Files\Utilerias SIERRA\...\ss.dat, lo instala Instalar_SsDat) guarda la
    ''' contraseña del usuario (mPswUsr) y la fecha de validación (mFecVal) cifradas. Este programa
    ''' no trae con qué descifrarlas: un ss.dat que exista no se puede leer y mPswUsr queda vacío, con
    ''' lo que el arranque se niega.
    ''' </summary>
    Private Sub Leer_SsDat()
        mPswUsr = ""
        mFecVal = ""
    End Sub

    ''' <summary>Licencia temporal (de prueba) de SsKey.dat; cifrada, aquí queda vacía.</summary>
    Private Sub Leer_LicenciaTemporal()
        strLicenciaTemporal.Licencia = ""
        strLicenciaTemporal.NombreFiscal = ""
        strLicenciaTemporal.Codigo = ""
    End Sub

    ''' <summary>
    ''' Licencia de SsKey.dat (carpeta de licencias): clave, empresa, código, licencia de pc y
    ''' autorizaciones. Falta el archivo, o está y su contenido cifrado no se puede leer aquí:
    ''' mExisteLicSs queda en False, lo dice y el arranque se cierra.
    ''' </summary>
    Private Sub Leer_Licencia_SSkey()
        mExisteLicSs = False
        strAutorizacionesSS = StrDup(100, "0")
        If File.Exists(modPathLics & "\SsKey.dat") Then
            strMsgLog = "No pudo leer la licencia de SsKey.dat"
        Else
            strMsgLog = "No localizó el archivo SsKey.dat"
        End If
        Select Case mMet
            Case 0
                Beep()
                MessageBox.Show(strMsgLog & vbCr & "Comuniquese a Cumbre...", "No autorizado",
                                MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Case 1, 2
                Grabar_ErrLog()
        End Select
    End Sub

    ''' <summary>Con cnnBDAut abierta: mSta = "1" licencia activa, "0" inactiva.</summary>
    Private Sub Leer_StatusActivo()
        Dim claSvrLic As New dllServidorLicencias.claServidorLicencias
        mSta = claSvrLic.StatusActivo(cnnBDAut, modClaveLicencia, modSistema)
    End Sub

    ''' <summary>Con cnnBDAut abierta: ¿está registrado el uso de esta licencia en este sistema?</summary>
    Private Sub Verificar_Uso()
        Dim claSvrLic As New dllServidorLicencias.claServidorLicencias
        strSis = modSistema
        bolexisteUso = claSvrLic.ExisteUso(cnnBDAut, modClaveLicencia, strSis)
    End Sub

    ''' <summary>
    ''' Sin servidor de licencias: las autorizaciones de los pdv salen de la licencia local, que aquí
    ''' no se lee; ninguna queda autorizada.
    ''' </summary>
    Private Sub Leer_Licenciaxxx()
        strVecAutPdvNoEnc = StrDup(100, "0")
    End Sub

    ''' <summary>Como Conexion_a_Cxp: sin conexión a BDCnt se muestra el aviso lblMsgBD.</summary>
    Private Sub Conexion_a_Contabilidad()
        If Me.PruebaConexion_BDCnt <> "" Then
            lblMsgBD.Text = "Interfase a Contabilidad inactivada.  " & modstrBDCnt & " sin conexión."
            lblMsgBD.Visible = True
        Else
            lblMsgBD.Visible = False
        End If
    End Sub

    ''' <summary>Carpetas de los documentos de traspaso: DocTrf\Emisor (salida) y DocTrf\Receptor (entrada).</summary>
    Private Sub Validar_CarpetaDocTrf()
        strPathTrfOpe = Mid(CurDir(), 1, 2) & "\CumbreDocs\DocTrf\"
        Try
            Directory.CreateDirectory(strPathTrfOpe & "Emisor")
            Directory.CreateDirectory(strPathTrfOpe & "Receptor")
        Catch ex As Exception
        End Try
    End Sub

End Class
End Namespace
