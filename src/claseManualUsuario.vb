Namespace SelraRix
''' <summary>
''' Abre el manual modManualSis de la carpeta modPathMan (con "/") en el servidor de documentación
''' mPathUrl, con el programa que la pc tenga para direcciones http.
''' </summary>
Public Class claseManualUsuario
    Public Sub Proc_ManualUsuario()
        Process.Start(mPathUrl & modPathMan & modManualSis)
    End Sub
End Class
End Namespace
