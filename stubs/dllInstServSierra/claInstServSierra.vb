' Stand-in for the outside library dllInstServSierra, which installs or updates the "Sierra"
' Windows service. There is no such service on this machine: the stand-in has nothing to install
' and lets the start go on.
Namespace dllInstServSierra
    Public Class claInstServSierra
        Public Sub Instalar_ServicioSierra()
        End Sub
    End Class
End Namespace
