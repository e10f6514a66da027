Namespace SelraRix
''' <summary>
''' Aviso sin bordes que se muestra, sin detener al que llama, mientras se envía un correo
''' (Show("Enviando Email...") y luego Hide()), como frmOrd_MsgConecSql.
''' </summary>
Public Class frmOrd_ManEnviando
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblStatus As System.Windows.Forms.Label

    Public Sub New()
        Me.lblStatus = New System.Windows.Forms.Label
        Me.SuspendLayout()
        Me.lblStatus.Location = New System.Drawing.Point(8, 24)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(184, 16)
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(200, 68)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "frmOrd_ManEnviando"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Status"
        Me.ResumeLayout(False)
    End Sub

    Public Overloads Sub Show(ByVal Message As String)
        lblStatus.Text = Message
        MyBase.Show()
        ' DoEvents pinta el aviso antes de que empiece el envío, que detiene la pantalla.
        Application.DoEvents()
    End Sub

End Class
End Namespace
