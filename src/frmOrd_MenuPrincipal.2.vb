Namespace SelraRix
Partial Public Class frmOrd_MenuPrincipal
    Inherits System.Windows.Forms.Form

End Class
End Namespace
