Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta y modificación de tablas de IVA (OpeIva). La clave (1 dígito) se busca al salir del campo:
''' si existe se cargan sus datos y Guardar la modifica; si no, Guardar la da de alta. El porcentaje
''' es el ordinal 1 que leen las pantallas de captura.
''' </summary>
Public Class frmOrd_AltaIva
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
    Friend WithEvents txtTabIva As System.Windows.Forms.TextBox
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents txtPor As System.Windows.Forms.TextBox

    Private cnnBDOpe As New SqlConnection
    Private cmdIva As New SqlCommand
    Private darIva As SqlDataReader
    Private strIva As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private bolExisteIva As Boolean
    Private decValor As Decimal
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
        Me.txtTabIva = New System.Windows.Forms.TextBox
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.txtPor = New System.Windows.Forms.TextBox
        Me.ErrorProv.ContainerControl = Me
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ConsultarToolStripButton})
        Me.PicLogo.Location = New System.Drawing.Point(440, 30) : Me.PicLogo.Size = New System.Drawing.Size(64, 64)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblModif.Location = New System.Drawing.Point(330, 40) : Me.lblModif.AutoSize = True
        Me.lblModif.Text = "Modificación" : Me.lblModif.ForeColor = System.Drawing.Color.Red : Me.lblModif.Visible = False
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Tabla de iva"
        Me.txtTabIva.Location = New System.Drawing.Point(140, 40) : Me.txtTabIva.Size = New System.Drawing.Size(28, 20) : Me.txtTabIva.MaxLength = 1
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Descripción"
        Me.txtDes.Location = New System.Drawing.Point(140, 70) : Me.txtDes.Size = New System.Drawing.Size(280, 20) : Me.txtDes.MaxLength = 60
        Me.Label3.Location = New System.Drawing.Point(12, 103) : Me.Label3.AutoSize = True : Me.Label3.Text = "Porcentaje"
        Me.txtPor.Location = New System.Drawing.Point(140, 100) : Me.txtPor.Size = New System.Drawing.Size(100, 20) : Me.txtPor.MaxLength = 12
        Me.txtPor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.PicLogo, Me.lblModif, Me.Label1, Me.txtTabIva, Me.Label2, Me.txtDes, Me.Label3, Me.txtPor})
        Me.ClientSize = New System.Drawing.Size(520, 143)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmOrd_AltaIva"
        Me.Text = "Alta de tablas de iva"
    End Sub

    Private Sub frmOrd_AltaIva_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
        txtTabIva.Focus()
    End Sub

    Private Sub txtTabIva_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTabIva.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtTabIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTabIva.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtDes.Focus()
    End Sub

    Private Sub txtTabIva_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.LostFocus
        If Len(txtTabIva.Text) = 0 Then Exit Sub
        ErrorProv.SetError(txtTabIva, "")
        Leer_Iva()
        lblModif.Visible = bolExisteIva
    End Sub

    Private Sub txtTexto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDes.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    Private Sub txtImporte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPor.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPor.LostFocus
        Try : txtPor.Text = Format(CDec(txtPor.Text), "##0.0000") : Catch ex As Exception : txtPor.Text = Format(0, "##0.0000") : End Try
    End Sub

    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtPor.Focus()
        If e.KeyCode = Keys.Up Then txtTabIva.Focus()
    End Sub

    Private Sub txtPor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPor.KeyDown
        If e.KeyCode = Keys.Up Then txtDes.Focus()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_camposTxt()
        txtTabIva.Focus()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        If ValidaCampos() = False Then Exit Sub
        Grabar_Iva()
        Inicializar_camposTxt()
        txtTabIva.Focus()
    End Sub

    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        modClaveIva = ""
        Dim frmB As New frmOrd_ConsultarIvas
        frmB.ShowDialog()
        If modClaveIva = "" Then
            txtTabIva.Focus()
        Else
            txtTabIva.Text = modClaveIva
            Leer_Iva()
            lblModif.Visible = bolExisteIva
            txtDes.Focus()
        End If
    End Sub

    Private Sub Leer_Iva()
        Try
            bolExisteIva = False
            txtDes.Text = "" : txtPor.Text = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdIva = New SqlCommand(strIva, cnnBDOpe)
            cmdIva.Parameters.AddWithValue("@Clave", txtTabIva.Text)
            darIva = cmdIva.ExecuteReader()
            If darIva.HasRows Then
                If darIva.Read Then
                    Try
                        txtDes.Text = darIva.GetString(2).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtPor.Text = Format(darIva.GetDecimal(1), "##0.0000")
                    Catch ex As Exception
                    End Try
                    bolExisteIva = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIva.Dispose()
            If darIva IsNot Nothing Then darIva.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Grabar_Iva()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            If bolExisteIva = True Then
                strDatos = "UPDATE OpeIva SET OpeIva_Desc = @Desc, OpeIva_Por = @Por WHERE OpeIva_Clave = @Clave"
            Else
                strDatos = "INSERT INTO OpeIva (OpeIva_Clave, OpeIva_Desc, OpeIva_Por) VALUES (@Clave, @Desc, @Por)"
            End If
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Clave", txtTabIva.Text)
            cmdDatos.Parameters.AddWithValue("@Desc", txtDes.Text.Trim)
            Try : decValor = CDec(txtPor.Text) : Catch ex As Exception : decValor = 0 : End Try
            cmdDatos.Parameters.AddWithValue("@Por", decValor)
            cmdDatos.ExecuteNonQuery()
            If bolExisteIva = True Then
                strTipo = "M"
                strActividad = "Modificación: Tabla de iva " & txtTabIva.Text & " " & txtDes.Text.Trim
            Else
                strTipo = "A"
                strActividad = "Alta: Tabla de iva " & txtTabIva.Text & " " & txtDes.Text.Trim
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
        If Len(txtTabIva.Text.Trim) = 0 Then
            Beep()
            ErrorProv.SetError(txtTabIva, MsgErr(0))
            txtTabIva.Focus()
            Return False
        Else
            ErrorProv.SetError(txtTabIva, "")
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
        txtTabIva.Text = "" : txtDes.Text = "" : txtPor.Text = ""
        bolExisteIva = False
        lblModif.Visible = False
        ErrorProv.SetError(txtTabIva, "")
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtPor, "")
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
