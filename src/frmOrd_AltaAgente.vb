Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta y modificación de agentes (OpeAge). La clave (4 dígitos) se busca al salir del campo: si
''' existe se cargan sus datos y Guardar la modifica; si no, Guardar la da de alta.
''' </summary>
Public Class frmOrd_AltaAgente
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ConsultarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblModif As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAge As System.Windows.Forms.TextBox
    Friend WithEvents txtNom As System.Windows.Forms.TextBox

    Private cnnBDOpe As New SqlConnection
    Private cmdAge As New SqlCommand
    Private darAge As SqlDataReader
    Private strAge As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private bolExisteAge As Boolean
    Private MsgErr(10) As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton("&Nuevo")
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton("&Guardar")
        Me.ConsultarToolStripButton = New System.Windows.Forms.ToolStripButton("&Consultar")
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.lblModif = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAge = New System.Windows.Forms.TextBox
        Me.txtNom = New System.Windows.Forms.TextBox
        Me.ErrorProv.ContainerControl = Me
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ConsultarToolStripButton})
        Me.PicLogo.Location = New System.Drawing.Point(440, 30) : Me.PicLogo.Size = New System.Drawing.Size(64, 64)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblModif.Location = New System.Drawing.Point(330, 40) : Me.lblModif.AutoSize = True
        Me.lblModif.Text = "Modificación" : Me.lblModif.ForeColor = System.Drawing.Color.Red : Me.lblModif.Visible = False
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Agente"
        Me.txtAge.Location = New System.Drawing.Point(140, 40) : Me.txtAge.Size = New System.Drawing.Size(52, 20) : Me.txtAge.MaxLength = 4
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Nombre"
        Me.txtNom.Location = New System.Drawing.Point(140, 70) : Me.txtNom.Size = New System.Drawing.Size(280, 20) : Me.txtNom.MaxLength = 60
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.PicLogo, Me.lblModif, Me.Label1, Me.txtAge, Me.Label2, Me.txtNom})
        Me.ClientSize = New System.Drawing.Size(520, 113)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmOrd_AltaAgente"
        Me.Text = "Alta de agentes"
    End Sub

    Private Sub frmOrd_AltaAgente_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Msg_Error()
        Inicializar_camposTxt()
        Dim objResize As New claseResizeForm
        objResize.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()
        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception
        End Try
        txtAge.Focus()
    End Sub

    Private Sub txtAge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAge.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtAge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAge.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtNom.Focus()
    End Sub

    Private Sub txtAge_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAge.LostFocus
        If Len(txtAge.Text) = 0 Then Exit Sub
        ' Rellena con ceros a la izquierda: "5" queda "0005".
        txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
        ErrorProv.SetError(txtAge, "")
        Leer_Age()
        lblModif.Visible = bolExisteAge
    End Sub

    Private Sub txtTexto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNom.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    Private Sub txtNom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNom.KeyDown
        If e.KeyCode = Keys.Up Then txtAge.Focus()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_camposTxt()
        txtAge.Focus()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        If ValidaCampos() = False Then Exit Sub
        Grabar_Age()
        Inicializar_camposTxt()
        txtAge.Focus()
    End Sub

    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        modClaveAge = ""
        Dim frmB As New frmOrd_ConsultarAgentes
        frmB.ShowDialog()
        If modClaveAge = "" Then
            txtAge.Focus()
        Else
            txtAge.Text = modClaveAge
            Leer_Age()
            lblModif.Visible = bolExisteAge
            txtNom.Focus()
        End If
    End Sub

    Private Sub Leer_Age()
        Try
            bolExisteAge = False
            txtNom.Text = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAge = "SELECT * FROM OpeAge WHERE OpeAge_Cve = @Clave"
            cmdAge = New SqlCommand(strAge, cnnBDOpe)
            cmdAge.Parameters.AddWithValue("@Clave", txtAge.Text)
            darAge = cmdAge.ExecuteReader()
            If darAge.HasRows Then
                If darAge.Read Then
                    Try
                        txtNom.Text = darAge.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteAge = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdAge.Dispose()
            If darAge IsNot Nothing Then darAge.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Grabar_Age()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            If bolExisteAge = True Then
                strDatos = "UPDATE OpeAge SET OpeAge_Nom = @Nom WHERE OpeAge_Cve = @Clave"
            Else
                strDatos = "INSERT INTO OpeAge (OpeAge_Cve, OpeAge_Nom) VALUES (@Clave, @Nom)"
            End If
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Clave", txtAge.Text)
            cmdDatos.Parameters.AddWithValue("@Nom", txtNom.Text.Trim)
            cmdDatos.ExecuteNonQuery()
            If bolExisteAge = True Then
                strTipo = "M"
                strActividad = "Modificación: Agente " & txtAge.Text & " " & txtNom.Text.Trim
            Else
                strTipo = "A"
                strActividad = "Alta: Agente " & txtAge.Text & " " & txtNom.Text.Trim
            End If
            Registra_seguridad()
            Beep()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Function ValidaCampos() As Boolean
        If Len(txtAge.Text.Trim) = 0 Then
            Beep()
            ErrorProv.SetError(txtAge, MsgErr(0))
            txtAge.Focus()
            Return False
        Else
            ErrorProv.SetError(txtAge, "")
        End If
        If Len(txtNom.Text.Trim) = 0 Then
            Beep()
            ErrorProv.SetError(txtNom, MsgErr(0))
            txtNom.Focus()
            Return False
        Else
            ErrorProv.SetError(txtNom, "")
        End If
        Return True
    End Function

    Private Sub Inicializar_camposTxt()
        txtAge.Text = "" : txtNom.Text = ""
        bolExisteAge = False
        lblModif.Visible = False
        ErrorProv.SetError(txtAge, "")
        ErrorProv.SetError(txtNom, "")
    End Sub

    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub
End Class
End Namespace
