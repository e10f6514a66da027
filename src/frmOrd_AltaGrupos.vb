Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta y modificación de grupos (OpeGpo). La clave (3 dígitos) se busca al salir del campo: si
''' existe se cargan sus datos y Guardar la modifica; si no, Guardar la da de alta. Los insumos de
''' cada grupo se capturan en frmOrd_AltaAgrupaciones.
''' </summary>
Public Class frmOrd_AltaGrupos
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
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents txtDes As System.Windows.Forms.TextBox

    Private cnnBDOpe As New SqlConnection
    Private cmdGpo As New SqlCommand
    Private darGpo As SqlDataReader
    Private strGpo As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private bolExisteGpo As Boolean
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
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.ErrorProv.ContainerControl = Me
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ConsultarToolStripButton})
        Me.PicLogo.Location = New System.Drawing.Point(440, 30) : Me.PicLogo.Size = New System.Drawing.Size(64, 64)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblModif.Location = New System.Drawing.Point(330, 40) : Me.lblModif.AutoSize = True
        Me.lblModif.Text = "Modificación" : Me.lblModif.ForeColor = System.Drawing.Color.Red : Me.lblModif.Visible = False
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Grupo"
        Me.txtGpo.Location = New System.Drawing.Point(140, 40) : Me.txtGpo.Size = New System.Drawing.Size(44, 20) : Me.txtGpo.MaxLength = 3
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Descripción"
        Me.txtDes.Location = New System.Drawing.Point(140, 70) : Me.txtDes.Size = New System.Drawing.Size(280, 20) : Me.txtDes.MaxLength = 60
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.PicLogo, Me.lblModif, Me.Label1, Me.txtGpo, Me.Label2, Me.txtDes})
        Me.ClientSize = New System.Drawing.Size(520, 113)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmOrd_AltaGrupos"
        Me.Text = "Alta de grupos"
    End Sub

    Private Sub frmOrd_AltaGrupos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
        txtGpo.Focus()
    End Sub

    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtDes.Focus()
    End Sub

    Private Sub txtGpo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.LostFocus
        If Len(txtGpo.Text) = 0 Then Exit Sub
        ' Rellena con ceros a la izquierda: "5" queda "005".
        txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
        ErrorProv.SetError(txtGpo, "")
        Leer_Gpo()
        lblModif.Visible = bolExisteGpo
    End Sub

    Private Sub txtTexto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDes.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
        If e.KeyCode = Keys.Up Then txtGpo.Focus()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_camposTxt()
        txtGpo.Focus()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        If ValidaCampos() = False Then Exit Sub
        Grabar_Gpo()
        Inicializar_camposTxt()
        txtGpo.Focus()
    End Sub

    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        modClaveGpo = ""
        Dim frmB As New frmOrd_ConsultaGrupos
        frmB.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Leer_Gpo()
            lblModif.Visible = bolExisteGpo
            txtDes.Focus()
        End If
    End Sub

    Private Sub Leer_Gpo()
        Try
            bolExisteGpo = False
            txtDes.Text = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            cmdGpo.Parameters.AddWithValue("@Clave", txtGpo.Text)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        txtDes.Text = darGpo.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteGpo = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Grabar_Gpo()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            If bolExisteGpo = True Then
                strDatos = "UPDATE OpeGpo SET OpeGpo_Desc = @Desc WHERE OpeGpo_Clave = @Clave"
            Else
                strDatos = "INSERT INTO OpeGpo (OpeGpo_Clave, OpeGpo_Desc) VALUES (@Clave, @Desc)"
            End If
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Clave", txtGpo.Text)
            cmdDatos.Parameters.AddWithValue("@Desc", txtDes.Text.Trim)
            cmdDatos.ExecuteNonQuery()
            If bolExisteGpo = True Then
                strTipo = "M"
                strActividad = "Modificación: Grupo " & txtGpo.Text & " " & txtDes.Text.Trim
            Else
                strTipo = "A"
                strActividad = "Alta: Grupo " & txtGpo.Text & " " & txtDes.Text.Trim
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
        If Len(txtGpo.Text.Trim) = 0 Then
            Beep()
            ErrorProv.SetError(txtGpo, MsgErr(0))
            txtGpo.Focus()
            Return False
        Else
            ErrorProv.SetError(txtGpo, "")
        End If
        If Len(txtDes.Text.Trim) = 0 Then
            Beep()
            ErrorProv.SetError(txtDes, MsgErr(0))
            txtDes.Focus()
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
        End If
        Return True
    End Function

    Private Sub Inicializar_camposTxt()
        txtGpo.Text = "" : txtDes.Text = ""
        bolExisteGpo = False
        lblModif.Visible = False
        ErrorProv.SetError(txtGpo, "")
        ErrorProv.SetError(txtDes, "")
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
