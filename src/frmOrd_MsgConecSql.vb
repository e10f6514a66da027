' Shows a modeless status form and forces its message to paint immediately.
Namespace SelraRix
Public Class frmOrd_MsgConecSql
    Inherits System.Windows.Forms.Form

    Public Overloads Sub Show(ByVal Message As String)
        lblStatus.Text = Message
        MyBase.Show()
        Application.DoEvents()
    End Sub

End Class
End Namespace
