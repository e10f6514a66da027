Namespace SelraRix
''' <summary>
''' Licencia de esta pc: mLicPc es la clave que toca a la dirección física de la tarjeta de red de la
''' pc; mLicAutPc la licencia de pc autorizada en SsKey.dat (modLicPc), que sólo da el lector de la
''' licencia. Distintas, el sistema no opera en esta pc.
''' </summary>
Public Class claseLeerLicMacAdr
    Public Sub Leer_LicenciaMac()
        Dim claMac As New claseMacAdr
        claMac.Licencia_MacAdr()
        mLicPc = modLicMacAdr(1)
        mLicAutPc = If(mExisteLicSs, modLicPc, "")
    End Sub
End Class
End Namespace
