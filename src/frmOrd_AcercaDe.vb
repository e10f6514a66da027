Namespace SelraRix
''' <summary>
''' Acerca de: programa, versión, empresa y licencia tal como los tienen las variables globales
''' que deja el arranque.
''' </summary>
Public Class frmOrd_AcercaDe
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblSistema As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblEmpresa As System.Windows.Forms.Label
    Friend WithEvents lblLicencia As System.Windows.Forms.Label
    Friend WithEvents btnAceptar As System.Windows.Forms.Button

    ''' <summary>
    ''' The controls are built here in the constructor; this form has no separate
    ''' InitializeComponent.
    ''' </summary>
    Public Sub New()
        Me.lblSistema = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblEmpresa = New System.Windows.Forms.Label
        Me.lblLicencia = New System.Windows.Forms.Label
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblSistema.Location = New System.Drawing.Point(12, 12)
        Me.lblSistema.Size = New System.Drawing.Size(360, 20)
        ' Only the system line uses a bold font.
        Me.lblSistema.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblVersion.Location = New System.Drawing.Point(12, 40)
        Me.lblVersion.Size = New System.Drawing.Size(360, 18)
        Me.lblEmpresa.Location = New System.Drawing.Point(12, 64)
        Me.lblEmpresa.Size = New System.Drawing.Size(360, 18)
        Me.lblLicencia.Location = New System.Drawing.Point(12, 88)
        Me.lblLicencia.Size = New System.Drawing.Size(360, 18)
        Me.btnAceptar.Location = New System.Drawing.Point(297, 118)
        Me.btnAceptar.Size = New System.Drawing.Size(75, 26)
        Me.btnAceptar.Text = "Aceptar"
        ' With DialogResult OK, the button closes the form when it is shown with ShowDialog.
        Me.btnAceptar.DialogResult = System.Windows.Forms.DialogResult.OK
        ' AcceptButton makes Enter close the form as well.
        Me.AcceptButton = Me.btnAceptar
        Me.ClientSize = New System.Drawing.Size(384, 156)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSistema, Me.lblVersion, Me.lblEmpresa, Me.lblLicencia, Me.btnAceptar})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrd_AcercaDe"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Acerca de"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' The texts are filled on Load rather than in the constructor, so they show the global values
    ''' as they are when the form opens.
    ''' </summary>
    Private Sub frmOrd_AcercaDe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblSistema.Text = "Sistema Ordenes de Compra (" & modSistema & ")"
        ' Only the part of ProductVersion before any "+" is shown, so "1.2.3+abc" displays
        ' "1.2.3". A version without "+" is shown whole.
        lblVersion.Text = "Versión: " & modVersionSoftware & "   " & Application.ProductVersion.Split("+"c)(0)
        lblEmpresa.Text = "Empresa: " & modNombreEmpresa
        ' modClaveLicencia is shown exactly as it is held.
        lblLicencia.Text = "Licencia: " & modClaveLicencia
    End Sub

End Class
End Namespace
