' Stand-in for the outside licence library dllActualizaSsKey, which authorises and refreshes the
' licence key SsKey.dat against the licence server. The real library cannot be had here: this
' stand-in always refuses, it authorises and writes nothing.
Namespace dllActualizaSsKey
    Public Class claActSsKey
        Public Sub AutSsKey(ByVal strKey As String, ByVal strAccBD As String, ByVal strLicencia As String, ByVal strSvrSql As String)
        End Sub
    End Class
End Namespace
