' Stand-in for the licence server (catalog BDAut), which the start asks whether a licence is
' active and whether its use is registered. The server cannot be had here: this stand-in always
' refuses, every licence is inactive ("0") and no use is registered.
Imports System.Data.SqlClient

Namespace dllServidorLicencias
    Public Class claServidorLicencias
        Public Function StatusActivo(ByVal cnnBDAut As SqlConnection, ByVal strLicencia As String, ByVal strSistema As String) As String
            Return "0"
        End Function

        Public Function ExisteUso(ByVal cnnBDAut As SqlConnection, ByVal strLicencia As String, ByVal strSistema As String) As Boolean
            Return False
        End Function
    End Class
End Namespace
