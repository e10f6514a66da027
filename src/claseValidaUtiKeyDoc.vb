Namespace SelraRix
''' <summary>
''' Validación de la utilería KeyDoc, que trabaja sobre los archivos de licencia: mientras corre,
''' el sistema no abre (mBolValUtiKeyDoc True: el menú se cierra sin mensaje).
''' </summary>
Public Class claseValidaUtiKeyDoc
    Public Sub ValidarUtiKeyDoc()
        mBolValUtiKeyDoc = Process.GetProcessesByName("KeyDoc").Length > 0
    End Sub
End Class
End Namespace
