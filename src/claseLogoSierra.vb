Imports System.IO

Namespace SelraRix
''' <summary>
''' Carga los logotipos e icono de la carpeta de imágenes (modLogoChico, modLogoGrande); un
''' archivo que falta deja su propiedad en Nothing.
''' </summary>
Public Class claseLogoSierra
    Public clase_picLogo1c As Image
    Public clase_picLogo2m As Image
    Public clase_icon As Icon

    Public Sub clase_ExhibeLogo()
        clase_picLogo1c = Leer_Imagen(modLogoChico)
        clase_picLogo2m = Leer_Imagen(modLogoGrande)
        If clase_picLogo1c IsNot Nothing Then clase_icon = Icon.FromHandle(New Bitmap(clase_picLogo1c, 32, 32).GetHicon())
    End Sub

    Private Function Leer_Imagen(ByVal strArchivo As String) As Image
        If String.IsNullOrEmpty(strArchivo) OrElse Not File.Exists(strArchivo) Then Return Nothing
        Return Image.FromFile(strArchivo)
    End Function
End Class

''' <summary>Las formas lo crean; no usan ningún miembro.</summary>
Public Class claseExhibeLogo
End Class
End Namespace
