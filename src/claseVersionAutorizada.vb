Namespace SelraRix
''' <summary>
''' Versión autorizada: la licencia (SsKey.dat) dice hasta qué versión puede operar; sin licencia
''' leída ninguna versión está autorizada y modAccesoAutorizado queda en False.
''' </summary>
Public Class claseVersionAutorizada
    Public Sub Validar_VersionAut()
        modAccesoAutorizado = mExisteLicSs AndAlso modAutorizaLicencia
        If Not modAccesoAutorizado Then
            MessageBox.Show("La versión " & modVersionSoftware & " no está autorizada para su licencia." & vbCr &
                            "Comuniquese a Cumbre...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
    End Sub
End Class
End Namespace
