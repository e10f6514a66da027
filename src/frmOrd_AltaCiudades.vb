Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta y modificación de ciudades (OpeCiu). La clave (4 dígitos) se busca al salir del campo: si
''' existe se cargan sus datos y Guardar la modifica; si no, Guardar la da de alta.
''' </summary>
Public Class frmOrd_AltaCiudades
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
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCiu As System.Windows.Forms.TextBox
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents txtEdo As System.Windows.Forms.TextBox

    Private cnnBDOpe As New SqlConnection
    Private cmdCiu As New SqlCommand
    Private darCiu As SqlDataReader
    Private strCiu As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private bolExisteCiu As Boolean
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
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCiu = New System.Windows.Forms.TextBox
        Me.txtNom = New System.Windows.Forms.TextBox
        Me.txtEdo = New System.Windows.Forms.TextBox
        Me.ErrorProv.ContainerControl = Me
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ConsultarToolStripButton})
        Me.PicLogo.Location = New System.Drawing.Point(440, 30) : Me.PicLogo.Size = New System.Drawing.Size(64, 64)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblModif.Location = New System.Drawing.Point(330, 40) : Me.lblModif.AutoSize = True
        Me.lblModif.Text = "Modificación" : Me.lblModif.ForeColor = System.Drawing.Color.Red : Me.lblModif.Visible = False
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Ciudad"
        Me.txtCiu.Location = New System.Drawing.Point(140, 40) : Me.txtCiu.Size = New System.Drawing.Size(52, 20) : Me.txtCiu.MaxLength = 4
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Nombre"
        Me.txtNom.Location = New System.Drawing.Point(140, 70) : Me.txtNom.Size = New System.Drawing.Size(280, 20) : Me.txtNom.MaxLength = 60
        Me.Label3.Location = New System.Drawing.Point(12, 103) : Me.Label3.AutoSize = True : Me.Label3.Text = "Estado"
        Me.txtEdo.Location = New System.Drawing.Point(140, 100) : Me.txtEdo.Size = New System.Drawing.Size(280, 20) : Me.txtEdo.MaxLength = 60
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.PicLogo, Me.lblModif, Me.Label1, Me.txtCiu, Me.Label2, Me.txtNom, Me.Label3, Me.txtEdo})
        Me.ClientSize = New System.Drawing.Size(520, 143)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmOrd_AltaCiudades"
        Me.Text = "Alta de ciudades"
    End Sub

    Private Sub frmOrd_AltaCiudades_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
        txtCiu.Focus()
    End Sub

    Private Sub txtCiu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCiu.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCiu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCiu.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtNom.Focus()
    End Sub

    Private Sub txtCiu_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCiu.LostFocus
        If Len(txtCiu.Text) = 0 Then Exit Sub
        ' Rellena con ceros a la izquierda: "5" queda "0005".
        txtCiu.Text = StrDup(4 - Len(txtCiu.Text), "0") & txtCiu.Text
        ErrorProv.SetError(txtCiu, "")
        Leer_Ciu()
        lblModif.Visible = bolExisteCiu
    End Sub

    Private Sub txtTexto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNom.KeyPress, txtEdo.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    Private Sub txtNom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNom.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtEdo.Focus()
        If e.KeyCode = Keys.Up Then txtCiu.Focus()
    End Sub

    Private Sub txtEdo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEdo.KeyDown
        If e.KeyCode = Keys.Up Then txtNom.Focus()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_camposTxt()
        txtCiu.Focus()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        If ValidaCampos() = False Then Exit Sub
        Grabar_Ciu()
        Inicializar_camposTxt()
        txtCiu.Focus()
    End Sub

    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        modClaveCiudad = ""
        Dim frmB As New frmOrd_ConsultaCiudades
        frmB.ShowDialog()
        If modClaveCiudad = "" Then
            txtCiu.Focus()
        Else
            txtCiu.Text = modClaveCiudad
            Leer_Ciu()
            lblModif.Visible = bolExisteCiu
            txtNom.Focus()
        End If
    End Sub

    Private Sub Leer_Ciu()
        Try
            bolExisteCiu = False
            txtNom.Text = "" : txtEdo.Text = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCiu = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @Clave"
            cmdCiu = New SqlCommand(strCiu, cnnBDOpe)
            cmdCiu.Parameters.AddWithValue("@Clave", txtCiu.Text)
            darCiu = cmdCiu.ExecuteReader()
            If darCiu.HasRows Then
                If darCiu.Read Then
                    Try
                        txtNom.Text = darCiu.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtEdo.Text = darCiu.GetString(2).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteCiu = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiu.Dispose()
            If darCiu IsNot Nothing Then darCiu.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Grabar_Ciu()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            If bolExisteCiu = True Then
                strDatos = "UPDATE OpeCiu SET OpeCiu_Ciu = @Ciu, OpeCiu_Edo = @Edo WHERE OpeCiu_Cve = @Clave"
            Else
                strDatos = "INSERT INTO OpeCiu (OpeCiu_Cve, OpeCiu_Ciu, OpeCiu_Edo) VALUES (@Clave, @Ciu, @Edo)"
            End If
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Clave", txtCiu.Text)
            cmdDatos.Parameters.AddWithValue("@Ciu", txtNom.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Edo", txtEdo.Text.Trim)
            cmdDatos.ExecuteNonQuery()
            If bolExisteCiu = True Then
                strTipo = "M"
                strActividad = "Modificación: Ciudad " & txtCiu.Text & " " & txtNom.Text.Trim
            Else
                strTipo = "A"
                strActividad = "Alta: Ciudad " & txtCiu.Text & " " & txtNom.Text.Trim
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
        If Len(txtCiu.Text.Trim) = 0 Then
            Beep()
            ErrorProv.SetError(txtCiu, MsgErr(0))
            txtCiu.Focus()
            Return False
        Else
            ErrorProv.SetError(txtCiu, "")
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
        txtCiu.Text = "" : txtNom.Text = "" : txtEdo.Text = ""
        bolExisteCiu = False
        lblModif.Visible = False
        ErrorProv.SetError(txtCiu, "")
        ErrorProv.SetError(txtNom, "")
        ErrorProv.SetError(txtEdo, "")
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
