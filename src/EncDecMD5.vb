Namespace SelraRix
''' <summary>Cifrado de los archivos de licencia; el menú sólo declara el tipo (FuncCls) y no usa miembro alguno.</summary>
Public Class EncDecMD5
End Class
End Namespace
