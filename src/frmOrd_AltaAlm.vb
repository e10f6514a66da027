Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta y modificación de almacenes (OpeAlm). La clave (3 dígitos) se busca al salir del campo: si
''' existe se cargan sus datos y Guardar la modifica; si no, Guardar la da de alta.
''' </summary>
Public Class frmOrd_AltaAlm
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
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAlm As System.Windows.Forms.TextBox
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents txtCta As System.Windows.Forms.TextBox
    Friend WithEvents txtNomCta As System.Windows.Forms.TextBox

    Private cnnBDOpe As New SqlConnection
    Private cmdAlm As New SqlCommand
    Private darAlm As SqlDataReader
    Private strAlm As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private bolExisteAlm As Boolean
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
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAlm = New System.Windows.Forms.TextBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.txtCta = New System.Windows.Forms.TextBox
        Me.txtNomCta = New System.Windows.Forms.TextBox
        Me.ErrorProv.ContainerControl = Me
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ConsultarToolStripButton})
        Me.PicLogo.Location = New System.Drawing.Point(440, 30) : Me.PicLogo.Size = New System.Drawing.Size(64, 64)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblModif.Location = New System.Drawing.Point(330, 40) : Me.lblModif.AutoSize = True
        Me.lblModif.Text = "Modificación" : Me.lblModif.ForeColor = System.Drawing.Color.Red : Me.lblModif.Visible = False
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Almacén"
        Me.txtAlm.Location = New System.Drawing.Point(140, 40) : Me.txtAlm.Size = New System.Drawing.Size(40, 20) : Me.txtAlm.MaxLength = 3
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Descripción"
        Me.txtDes.Location = New System.Drawing.Point(140, 70) : Me.txtDes.Size = New System.Drawing.Size(280, 20) : Me.txtDes.MaxLength = 60
        Me.Label3.Location = New System.Drawing.Point(12, 103) : Me.Label3.AutoSize = True : Me.Label3.Text = "Cuenta contable"
        Me.txtCta.Location = New System.Drawing.Point(140, 100) : Me.txtCta.Size = New System.Drawing.Size(160, 20) : Me.txtCta.MaxLength = 19
        Me.Label4.Location = New System.Drawing.Point(12, 133) : Me.Label4.AutoSize = True : Me.Label4.Text = "Nombre de la cuenta"
        Me.txtNomCta.Location = New System.Drawing.Point(140, 130) : Me.txtNomCta.Size = New System.Drawing.Size(280, 20) : Me.txtNomCta.MaxLength = 100
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.PicLogo, Me.lblModif, Me.Label1, Me.txtAlm, Me.Label2, Me.txtDes, Me.Label3, Me.txtCta, Me.Label4, Me.txtNomCta})
        Me.ClientSize = New System.Drawing.Size(520, 170)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmOrd_AltaAlm"
        Me.Text = "Alta de almacenes"
    End Sub

    Private Sub frmOrd_AltaAlm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
        txtAlm.Focus()
    End Sub

    Private Sub txtAlm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlm.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtAlm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtDes.Focus()
    End Sub

    Private Sub txtAlm_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlm.LostFocus
        If Len(txtAlm.Text) = 0 Then Exit Sub
        ' Rellena con ceros a la izquierda: "5" queda "005".
        txtAlm.Text = StrDup(3 - Len(txtAlm.Text), "0") & txtAlm.Text
        ErrorProv.SetError(txtAlm, "")
        Leer_Alm()
        lblModif.Visible = bolExisteAlm
    End Sub

    Private Sub txtTexto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDes.KeyPress, txtCta.KeyPress, txtNomCta.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtCta.Focus()
        If e.KeyCode = Keys.Up Then txtAlm.Focus()
    End Sub

    Private Sub txtCta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCta.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtNomCta.Focus()
        If e.KeyCode = Keys.Up Then txtDes.Focus()
    End Sub

    Private Sub txtNomCta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNomCta.KeyDown
        If e.KeyCode = Keys.Up Then txtCta.Focus()
    End Sub

    Private Sub txtDes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDes.LostFocus
        If Len(txtDes.Text.Trim) > 0 Then ErrorProv.SetError(txtDes, "")
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_camposTxt()
        txtAlm.Focus()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        If ValidaCampos() = False Then Exit Sub
        Grabar_Alm()
        Inicializar_camposTxt()
        txtAlm.Focus()
    End Sub

    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        modClaveAlm = ""
        Dim frmB As New frmord_ConsultaAlmacen
        frmB.ShowDialog()
        If modClaveAlm = "" Then
            txtAlm.Focus()
        Else
            txtAlm.Text = modClaveAlm
            Leer_Alm()
            lblModif.Visible = bolExisteAlm
            txtDes.Focus()
        End If
    End Sub

    Private Sub Leer_Alm()
        Try
            bolExisteAlm = False
            txtDes.Text = "" : txtCta.Text = "" : txtNomCta.Text = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
            cmdAlm = New SqlCommand(strAlm, cnnBDOpe)
            cmdAlm.Parameters.AddWithValue("@Clave", txtAlm.Text)
            darAlm = cmdAlm.ExecuteReader()
            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        txtDes.Text = darAlm.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtCta.Text = darAlm.GetString(2).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtNomCta.Text = darAlm.GetString(3).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Grabar_Alm()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            If bolExisteAlm = True Then
                strDatos = "UPDATE OpeAlm SET OpeAlm_Desc = @Desc, OpeAlm_Cta = @Cta, OpeAlm_NomCta = @NomCta WHERE OpeAlm_Clave = @Clave"
            Else
                strDatos = "INSERT INTO OpeAlm (OpeAlm_Clave, OpeAlm_Desc, OpeAlm_Cta, OpeAlm_NomCta) VALUES (@Clave, @Desc, @Cta, @NomCta)"
            End If
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Clave", txtAlm.Text)
            cmdDatos.Parameters.AddWithValue("@Desc", txtDes.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Cta", txtCta.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@NomCta", txtNomCta.Text.Trim)
            cmdDatos.ExecuteNonQuery()
            If bolExisteAlm = True Then
                strTipo = "M"
                strActividad = "Modificación: Almacén " & txtAlm.Text & " " & txtDes.Text.Trim
            Else
                strTipo = "A"
                strActividad = "Alta: Almacén " & txtAlm.Text & " " & txtDes.Text.Trim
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
        If Len(txtAlm.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtAlm, MsgErr(0))
            txtAlm.Focus()
            Return False
        Else
            ErrorProv.SetError(txtAlm, "")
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
        txtAlm.Text = "" : txtDes.Text = "" : txtCta.Text = "" : txtNomCta.Text = ""
        bolExisteAlm = False
        lblModif.Visible = False
        ErrorProv.SetError(txtAlm, "")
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
