Namespace SelraRix
''' <summary>
''' Al cerrar el menú pregunta si se cierra la sesión: Sí deja mCerSes = 1 (el menú borra el acceso
''' guardado, User.dat), No deja mCerSes = 0 (el próximo arranque del día no pide usuario).
''' </summary>
Public Class frmOrd_CerrarSesion
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblPregunta As System.Windows.Forms.Label
    Friend WithEvents btnSi As System.Windows.Forms.Button
    Friend WithEvents btnNo As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblPregunta = New System.Windows.Forms.Label
        Me.btnSi = New System.Windows.Forms.Button
        Me.btnNo = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblPregunta.Location = New System.Drawing.Point(16, 16)
        Me.lblPregunta.Size = New System.Drawing.Size(300, 36)
        Me.lblPregunta.Text = "¿Desea cerrar su sesión?" & vbCrLf & "(el próximo acceso pedirá usuario y contraseña)"
        Me.btnSi.Location = New System.Drawing.Point(150, 60)
        Me.btnSi.Size = New System.Drawing.Size(80, 26)
        Me.btnSi.Text = "&Sí"
        Me.btnSi.TabIndex = 1
        Me.btnNo.Location = New System.Drawing.Point(236, 60)
        Me.btnNo.Size = New System.Drawing.Size(80, 26)
        Me.btnNo.Text = "&No"
        Me.btnNo.TabIndex = 0
        Me.AcceptButton = Me.btnNo
        Me.CancelButton = Me.btnNo
        Me.ClientSize = New System.Drawing.Size(332, 100)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblPregunta, Me.btnSi, Me.btnNo})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cerrar sesión"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmOrd_CerrarSesion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts at 0 each time the dialog opens, so closing it with the title-bar box, without
        ' pressing a button, also counts as No; Enter and Escape both press btnNo.
        mCerSes = 0
    End Sub

    Private Sub btnSi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSi.Click
        ' This is the only place that sets 1, so only an explicit Sí asks for the session to be
        ' closed.
        mCerSes = 1
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        mCerSes = 0
        Me.Close()
    End Sub
End Class
End Namespace
