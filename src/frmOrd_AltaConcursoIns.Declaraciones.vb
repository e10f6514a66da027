Imports System.Data.SqlClient
Namespace SelraRix
Partial Public Class frmOrd_AltaConcursoIns
    Inherits System.Windows.Forms.Form

#Region " Declaraciones "


#End Region

End Class
End Namespace
