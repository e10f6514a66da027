Namespace SelraRix
''' <summary>
''' Instala la licencia leída de SsKey.dat: sólo la licencia de SsKey.dat (mExisteLicSs) se instala;
''' sin ella modAutorizaLicencia queda en False.
''' </summary>
Public Class claseInstalaLicencia
    Public Sub Instala_licencia()
        modAutorizaLicencia = mExisteLicSs
    End Sub
End Class
End Namespace
