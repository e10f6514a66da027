Namespace SelraRix
''' <summary>
''' Datos del servidor y autorización de la licencia. El registro del servidor (SierraLics\Servidor.dat)
''' y la licencia (SsKey.dat) guardan su contenido cifrado; este programa no trae con qué leerlo, así
''' que Leer_servidor no da servidor y Autoriza_Licencia no autoriza.
''' </summary>
Public Class claseLicenciamiento
    Public ClaveLicencia As String
    Public NombreFiscal As String
    Public Codigo As String
    Public Sistema As String
    Public bolAutorizaLicencia As Boolean

    ''' <summary>Servidor SQL (modSvrSql, modNomSvrSql), contraseña (modPswSql) y tipo de acceso (modAccBD).</summary>
    Public Sub Leer_servidor()
        mErrorLeerSvr = True
        modSvrSql = ""
        modNomSvrSql = ""
        modPswSql = ""
        modAccBD = ""
    End Sub

    ''' <summary>Licencia, nombre fiscal, código y sistema deben corresponder a la licencia de SsKey.dat.</summary>
    Public Sub Autoriza_Licencia()
        ' El código se comprueba contra la licencia cifrada, que aquí no se descifra: no autoriza.
        bolAutorizaLicencia = False
        MessageBox.Show("Licencia no autorizada: " & ClaveLicencia & vbCr & "Comuniquese a Cumbre...", "No autorizado",
                        MessageBoxButtons.OK, MessageBoxIcon.Stop)
    End Sub
End Class
End Namespace
