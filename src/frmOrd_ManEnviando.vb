Namespace SelraRix
''' <summary>
''' Aviso sin bordes que se muestra, sin detener al que llama, mientras se envía un correo
''' (Show("Enviando Email...") y luego Hide()): el de frmOrd_MsgConecSql, más ancho.
''' </summary>
Public Class frmOrd_ManEnviando
    Inherits frmOrd_MsgConecSql

    Public Sub New()
        MyBase.New()
        Me.lblStatus.Size = New System.Drawing.Size(184, 16)
        Me.ClientSize = New System.Drawing.Size(200, 68)
        Me.ShowInTaskbar = False
        Me.Name = "frmOrd_ManEnviando"
    End Sub

End Class
End Namespace
