' Stand-in for the outside licence library dllActualizaSsDat, which installs the licence file
' ss.dat on the first run. The real library and its file cannot be had here: this stand-in always
' refuses, it installs nothing, so the start finds no ss.dat and closes with its own message.
Namespace dllActualizaSsDat
    Public Class claActSsDat
        Public Sub Instalar_SsDat()
        End Sub
    End Class
End Namespace
