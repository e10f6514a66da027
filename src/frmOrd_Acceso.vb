Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Acceso al sistema: usuario (clave de 4) y contraseña contra BDSeg.SegUsuarios. Aceptado deja
''' modPassword = "True" y el usuario en modClaveUsuario(Acceso) y modNombreUsuario(Acceso) y
''' cierra; una contraseña equivocada lo dice y deja volver a intentar; cerrar sin entrar deja
''' modPassword = "False" (el menú se cierra).
''' </summary>
Public Class frmOrd_Acceso
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblUsuario As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    ''' <summary>
    ''' MaxLength 4 limits the user key to four characters.
    ''' </summary>
    Friend WithEvents txtUsuario As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblMensaje As System.Windows.Forms.Label
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button

    ''' <summary>
    ''' The same connection object is used for every attempt; its connection string is set again on
    ''' each click.
    ''' </summary>
    Private cnnBDSEG As New SqlConnection
    Private cmdUsr As SqlCommand
    ''' <summary>
    ''' Opened once per attempt and closed before the connection is closed.
    ''' </summary>
    Private darUsr As SqlDataReader

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblUsuario = New System.Windows.Forms.Label
        Me.lblPassword = New System.Windows.Forms.Label
        Me.txtUsuario = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblMensaje = New System.Windows.Forms.Label
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.btnCancelar = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblUsuario.Location = New System.Drawing.Point(16, 20)
        Me.lblUsuario.Size = New System.Drawing.Size(80, 18)
        Me.lblUsuario.Text = "Usuario"
        Me.txtUsuario.Location = New System.Drawing.Point(100, 18)
        Me.txtUsuario.MaxLength = 4
        Me.txtUsuario.Size = New System.Drawing.Size(60, 20)
        Me.lblPassword.Location = New System.Drawing.Point(16, 50)
        Me.lblPassword.Size = New System.Drawing.Size(80, 18)
        Me.lblPassword.Text = "Contraseña"
        Me.txtPassword.Location = New System.Drawing.Point(100, 48)
        Me.txtPassword.MaxLength = 30
        Me.txtPassword.PasswordChar = "*"c
        Me.txtPassword.Size = New System.Drawing.Size(150, 20)
        Me.lblMensaje.ForeColor = System.Drawing.Color.Red
        Me.lblMensaje.Location = New System.Drawing.Point(16, 78)
        Me.lblMensaje.Size = New System.Drawing.Size(240, 18)
        Me.btnAceptar.Location = New System.Drawing.Point(90, 104)
        Me.btnAceptar.Size = New System.Drawing.Size(80, 26)
        Me.btnAceptar.Text = "&Aceptar"
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Location = New System.Drawing.Point(176, 104)
        Me.btnCancelar.Size = New System.Drawing.Size(80, 26)
        Me.btnCancelar.Text = "&Cancelar"
        Me.AcceptButton = Me.btnAceptar
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(272, 144)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblUsuario, Me.txtUsuario, Me.lblPassword, Me.txtPassword, Me.lblMensaje, Me.btnAceptar, Me.btnCancelar})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Acceso al sistema - Ordenes de Compra"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmOrd_Acceso_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set on load, so closing the form through Cancel or the window button without accepting
        ' leaves "False".
        modPassword = "False"
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim strNombre As String = Nothing
        Dim strPsw As String = Nothing
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            ' The typed key is sent as a parameter. Only the name and the stored password are
            ' fetched.
            cmdUsr = New SqlCommand("SELECT SegUsuarios_Nom, SegUsuarios_Psw FROM SegUsuarios WHERE SegUsuarios_Clave = @Clave", cnnBDSEG)
            cmdUsr.Parameters.AddWithValue("@Clave", txtUsuario.Text.Trim)
            darUsr = cmdUsr.ExecuteReader
            ' Only the first matching row is read. If no row is found, strPsw stays Nothing.
            If darUsr.Read Then
                strNombre = If(darUsr.IsDBNull(0), "", darUsr.GetString(0).Trim)
                strPsw = If(darUsr.IsDBNull(1), "", darUsr.GetString(1).Trim)
            End If
            darUsr.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On a database error the handler returns after the message, and Finally still closes
            ' the connection first.
            Exit Sub
        Finally
            cnnBDSEG.Close()
        End Try

        ' An unknown user (strPsw Nothing) and a wrong password get the same message. Both sides
        ' are trimmed before the comparison.
        If strPsw Is Nothing OrElse strPsw <> txtPassword.Text.Trim Then
            modPassword = "False"
            lblMensaje.Text = "Usuario o contraseña incorrectos."
            txtPassword.Text = ""
            txtPassword.Focus()
            Exit Sub
        End If

        ' Success is stored as the text "True", not as a Boolean.
        modPassword = "True"
        modClaveUsuario = txtUsuario.Text.Trim
        ' The ...Acceso variables receive the same user key and name as modClaveUsuario and
        ' modNombreUsuario.
        modClaveUsuarioAcceso = modClaveUsuario
        modNombreUsuario = strNombre
        modNombreUsuarioAcceso = strNombre
        ' Closing only happens on success; every failure path above returns with the form still
        ' open.
        Me.Close()
    End Sub
End Class
End Namespace
