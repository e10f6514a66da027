Namespace SelraRix
''' <summary>
''' Autorizaciones de la licencia en SsKey.dat (carpeta de licencias). Su contenido está cifrado y
''' este programa no lo descifra: no hay autorizaciones (modAutorizaciones queda en ceros).
''' </summary>
Public Class claseLeerSSkey
    Public Sub LeerSSkey()
        modAutorizaciones = StrDup(100, "0")
    End Sub
End Class
End Namespace
