Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta y modificación de proveedores (OpePrv). La clave (5 dígitos) se busca al salir del campo:
''' si existe se cargan sus datos y Guardar la modifica; si no, Guardar la da de alta. Un proveedor
''' bloqueado lleva "*" como primer carácter del nombre (las pantallas de captura lo rechazan), y
''' el nombre se guarda tal como se escribe, con su marca.
''' </summary>
Public Class frmOrd_AltaProv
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
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPrv As System.Windows.Forms.TextBox
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents txtRfc As System.Windows.Forms.TextBox
    Friend WithEvents txtDom As System.Windows.Forms.TextBox
    Friend WithEvents txtCol As System.Windows.Forms.TextBox
    Friend WithEvents txtCiu As System.Windows.Forms.TextBox
    Friend WithEvents txtCp As System.Windows.Forms.TextBox
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents txtEma As System.Windows.Forms.TextBox
    Friend WithEvents txtEma2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCta As System.Windows.Forms.TextBox
    Friend WithEvents txtNomCta As System.Windows.Forms.TextBox
    Friend WithEvents txtCta2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNomCta2 As System.Windows.Forms.TextBox

    Private cnnBDOpe As New SqlConnection
    Private cmdPrv As New SqlCommand
    Private darPrv As SqlDataReader
    Private strPrv As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private bolExistePrv As Boolean
    Private bolExisteCiu As Boolean
    Private cnnBDOpeCiu As New SqlConnection
    Private cmdCiudades As New SqlCommand
    Private darCiudades As SqlDataReader
    Private strCiudades As String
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
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtPrv = New System.Windows.Forms.TextBox
        Me.txtNom = New System.Windows.Forms.TextBox
        Me.txtRfc = New System.Windows.Forms.TextBox
        Me.txtDom = New System.Windows.Forms.TextBox
        Me.txtCol = New System.Windows.Forms.TextBox
        Me.txtCiu = New System.Windows.Forms.TextBox
        Me.txtCp = New System.Windows.Forms.TextBox
        Me.txtTel = New System.Windows.Forms.TextBox
        Me.txtEma = New System.Windows.Forms.TextBox
        Me.txtEma2 = New System.Windows.Forms.TextBox
        Me.txtCta = New System.Windows.Forms.TextBox
        Me.txtNomCta = New System.Windows.Forms.TextBox
        Me.txtCta2 = New System.Windows.Forms.TextBox
        Me.txtNomCta2 = New System.Windows.Forms.TextBox
        Me.ErrorProv.ContainerControl = Me
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ConsultarToolStripButton})
        Me.PicLogo.Location = New System.Drawing.Point(440, 30) : Me.PicLogo.Size = New System.Drawing.Size(64, 64)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblModif.Location = New System.Drawing.Point(330, 40) : Me.lblModif.AutoSize = True
        Me.lblModif.Text = "Modificación" : Me.lblModif.ForeColor = System.Drawing.Color.Red : Me.lblModif.Visible = False
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Proveedor"
        Me.txtPrv.Location = New System.Drawing.Point(140, 40) : Me.txtPrv.Size = New System.Drawing.Size(60, 20) : Me.txtPrv.MaxLength = 5
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Nombre"
        Me.txtNom.Location = New System.Drawing.Point(140, 70) : Me.txtNom.Size = New System.Drawing.Size(280, 20) : Me.txtNom.MaxLength = 100
        Me.Label3.Location = New System.Drawing.Point(12, 103) : Me.Label3.AutoSize = True : Me.Label3.Text = "R.F.C."
        Me.txtRfc.Location = New System.Drawing.Point(140, 100) : Me.txtRfc.Size = New System.Drawing.Size(140, 20) : Me.txtRfc.MaxLength = 15
        Me.Label4.Location = New System.Drawing.Point(12, 133) : Me.Label4.AutoSize = True : Me.Label4.Text = "Domicilio"
        Me.txtDom.Location = New System.Drawing.Point(140, 130) : Me.txtDom.Size = New System.Drawing.Size(280, 20) : Me.txtDom.MaxLength = 100
        Me.Label5.Location = New System.Drawing.Point(12, 163) : Me.Label5.AutoSize = True : Me.Label5.Text = "Colonia"
        Me.txtCol.Location = New System.Drawing.Point(140, 160) : Me.txtCol.Size = New System.Drawing.Size(280, 20) : Me.txtCol.MaxLength = 60
        Me.Label6.Location = New System.Drawing.Point(12, 193) : Me.Label6.AutoSize = True : Me.Label6.Text = "Ciudad"
        Me.txtCiu.Location = New System.Drawing.Point(140, 190) : Me.txtCiu.Size = New System.Drawing.Size(52, 20) : Me.txtCiu.MaxLength = 4
        Me.Label7.Location = New System.Drawing.Point(12, 223) : Me.Label7.AutoSize = True : Me.Label7.Text = "Código postal"
        Me.txtCp.Location = New System.Drawing.Point(140, 220) : Me.txtCp.Size = New System.Drawing.Size(60, 20) : Me.txtCp.MaxLength = 5
        Me.Label8.Location = New System.Drawing.Point(12, 253) : Me.Label8.AutoSize = True : Me.Label8.Text = "Teléfono"
        Me.txtTel.Location = New System.Drawing.Point(140, 250) : Me.txtTel.Size = New System.Drawing.Size(260, 20) : Me.txtTel.MaxLength = 30
        Me.Label9.Location = New System.Drawing.Point(12, 283) : Me.Label9.AutoSize = True : Me.Label9.Text = "Correo"
        Me.txtEma.Location = New System.Drawing.Point(140, 280) : Me.txtEma.Size = New System.Drawing.Size(280, 20) : Me.txtEma.MaxLength = 100
        Me.Label10.Location = New System.Drawing.Point(12, 313) : Me.Label10.AutoSize = True : Me.Label10.Text = "Correo 2"
        Me.txtEma2.Location = New System.Drawing.Point(140, 310) : Me.txtEma2.Size = New System.Drawing.Size(280, 20) : Me.txtEma2.MaxLength = 100
        Me.Label11.Location = New System.Drawing.Point(12, 343) : Me.Label11.AutoSize = True : Me.Label11.Text = "Cuenta contable"
        Me.txtCta.Location = New System.Drawing.Point(140, 340) : Me.txtCta.Size = New System.Drawing.Size(172, 20) : Me.txtCta.MaxLength = 19
        Me.Label12.Location = New System.Drawing.Point(12, 373) : Me.Label12.AutoSize = True : Me.Label12.Text = "Nombre de la cuenta"
        Me.txtNomCta.Location = New System.Drawing.Point(140, 370) : Me.txtNomCta.Size = New System.Drawing.Size(280, 20) : Me.txtNomCta.MaxLength = 100
        Me.Label13.Location = New System.Drawing.Point(12, 403) : Me.Label13.AutoSize = True : Me.Label13.Text = "Cuenta contable 2"
        Me.txtCta2.Location = New System.Drawing.Point(140, 400) : Me.txtCta2.Size = New System.Drawing.Size(172, 20) : Me.txtCta2.MaxLength = 19
        Me.Label14.Location = New System.Drawing.Point(12, 433) : Me.Label14.AutoSize = True : Me.Label14.Text = "Nombre de la cuenta 2"
        Me.txtNomCta2.Location = New System.Drawing.Point(140, 430) : Me.txtNomCta2.Size = New System.Drawing.Size(280, 20) : Me.txtNomCta2.MaxLength = 100
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.PicLogo, Me.lblModif, Me.Label1, Me.txtPrv, Me.Label2, Me.txtNom, Me.Label3, Me.txtRfc, Me.Label4, Me.txtDom, Me.Label5, Me.txtCol, Me.Label6, Me.txtCiu, Me.Label7, Me.txtCp, Me.Label8, Me.txtTel, Me.Label9, Me.txtEma, Me.Label10, Me.txtEma2, Me.Label11, Me.txtCta, Me.Label12, Me.txtNomCta, Me.Label13, Me.txtCta2, Me.Label14, Me.txtNomCta2})
        Me.ClientSize = New System.Drawing.Size(520, 473)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmOrd_AltaProv"
        Me.Text = "Alta de proveedores"
    End Sub

    Private Sub frmOrd_AltaProv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
        txtPrv.Focus()
    End Sub

    Private Sub txtPrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrv.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrv.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtNom.Focus()
    End Sub

    Private Sub txtPrv_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrv.LostFocus
        If Len(txtPrv.Text) = 0 Then Exit Sub
        ' Rellena con ceros a la izquierda: "5" queda "00005".
        txtPrv.Text = StrDup(5 - Len(txtPrv.Text), "0") & txtPrv.Text
        ErrorProv.SetError(txtPrv, "")
        Leer_Prv()
        lblModif.Visible = bolExistePrv
    End Sub

    Private Sub txtTexto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNom.KeyPress, txtRfc.KeyPress, txtDom.KeyPress, txtCol.KeyPress, txtCp.KeyPress, txtTel.KeyPress, txtEma.KeyPress, txtEma2.KeyPress, txtCta.KeyPress, txtNomCta.KeyPress, txtCta2.KeyPress, txtNomCta2.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    Private Sub txtNom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNom.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtRfc.Focus()
        If e.KeyCode = Keys.Up Then txtPrv.Focus()
    End Sub

    Private Sub txtRfc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRfc.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtDom.Focus()
        If e.KeyCode = Keys.Up Then txtNom.Focus()
    End Sub

    Private Sub txtDom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDom.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtCol.Focus()
        If e.KeyCode = Keys.Up Then txtRfc.Focus()
    End Sub

    Private Sub txtCol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCol.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtCiu.Focus()
        If e.KeyCode = Keys.Up Then txtDom.Focus()
    End Sub

    Private Sub txtCiu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCiu.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtCp.Focus()
        If e.KeyCode = Keys.Up Then txtCol.Focus()
    End Sub

    Private Sub txtCp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtTel.Focus()
        If e.KeyCode = Keys.Up Then txtCiu.Focus()
    End Sub

    Private Sub txtTel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTel.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtEma.Focus()
        If e.KeyCode = Keys.Up Then txtCp.Focus()
    End Sub

    Private Sub txtEma_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEma.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtEma2.Focus()
        If e.KeyCode = Keys.Up Then txtTel.Focus()
    End Sub

    Private Sub txtEma2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEma2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtCta.Focus()
        If e.KeyCode = Keys.Up Then txtEma.Focus()
    End Sub

    Private Sub txtCta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCta.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtNomCta.Focus()
        If e.KeyCode = Keys.Up Then txtEma2.Focus()
    End Sub

    Private Sub txtNomCta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNomCta.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtCta2.Focus()
        If e.KeyCode = Keys.Up Then txtCta.Focus()
    End Sub

    Private Sub txtCta2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCta2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtNomCta2.Focus()
        If e.KeyCode = Keys.Up Then txtNomCta.Focus()
    End Sub

    Private Sub txtNomCta2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNomCta2.KeyDown
        If e.KeyCode = Keys.Up Then txtCta2.Focus()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_camposTxt()
        txtPrv.Focus()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        If ValidaCampos() = False Then Exit Sub
        Grabar_Prv()
        Inicializar_camposTxt()
        txtPrv.Focus()
    End Sub

    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        modClavePrv = ""
        Dim frmB As New frmOrd_ConsultaProveedores
        frmB.ShowDialog()
        If modClavePrv = "" Then
            txtPrv.Focus()
        Else
            txtPrv.Text = modClavePrv
            Leer_Prv()
            lblModif.Visible = bolExistePrv
            txtNom.Focus()
        End If
    End Sub

    Private Sub Leer_Prv()
        Try
            bolExistePrv = False
            txtNom.Text = "" : txtRfc.Text = "" : txtDom.Text = "" : txtCol.Text = "" : txtCiu.Text = "" : txtCp.Text = "" : txtTel.Text = "" : txtEma.Text = "" : txtEma2.Text = "" : txtCta.Text = "" : txtNomCta.Text = "" : txtCta2.Text = "" : txtNomCta2.Text = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cve = @Clave"
            cmdPrv = New SqlCommand(strPrv, cnnBDOpe)
            cmdPrv.Parameters.AddWithValue("@Clave", txtPrv.Text)
            darPrv = cmdPrv.ExecuteReader()
            If darPrv.HasRows Then
                If darPrv.Read Then
                    Try
                        txtNom.Text = darPrv.GetString(2).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtRfc.Text = darPrv.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtDom.Text = darPrv.GetString(3).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtCol.Text = darPrv.GetString(4).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtCiu.Text = darPrv.GetString(5).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtCp.Text = darPrv.GetString(6).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtTel.Text = darPrv.GetString(7).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtEma.Text = darPrv.GetString(9).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtEma2.Text = darPrv.GetString(28).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtCta.Text = darPrv.GetString(16).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtNomCta.Text = darPrv.GetString(17).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtCta2.Text = darPrv.GetString(18).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtNomCta2.Text = darPrv.GetString(19).Trim
                    Catch ex As Exception
                    End Try
                    bolExistePrv = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPrv.Dispose()
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Grabar_Prv()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            If bolExistePrv = True Then
                strDatos = "UPDATE OpePrv SET OpePrv_Nom = @Nom, OpePrv_Rfc = @Rfc, OpePrv_Dom = @Dom, OpePrv_Col = @Col, OpePrv_Ciu = @Ciu, OpePrv_Cp = @Cp, OpePrv_Tel = @Tel, OpePrv_Ema = @Ema, OpePrv_Ema2 = @Ema2, OpePrv_Cta = @Cta, OpePrv_NomCta = @NomCta, OpePrv_Cta2 = @Cta2, OpePrv_NomCta2 = @NomCta2 WHERE OpePrv_Cve = @Clave"
            Else
                strDatos = "INSERT INTO OpePrv (OpePrv_Cve, OpePrv_Nom, OpePrv_Rfc, OpePrv_Dom, OpePrv_Col, OpePrv_Ciu, OpePrv_Cp, OpePrv_Tel, OpePrv_Ema, OpePrv_Ema2, OpePrv_Cta, OpePrv_NomCta, OpePrv_Cta2, OpePrv_NomCta2) VALUES (@Clave, @Nom, @Rfc, @Dom, @Col, @Ciu, @Cp, @Tel, @Ema, @Ema2, @Cta, @NomCta, @Cta2, @NomCta2)"
            End If
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Clave", txtPrv.Text)
            cmdDatos.Parameters.AddWithValue("@Nom", txtNom.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Rfc", txtRfc.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Dom", txtDom.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Col", txtCol.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Ciu", txtCiu.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Cp", txtCp.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Tel", txtTel.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Ema", txtEma.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Ema2", txtEma2.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Cta", txtCta.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@NomCta", txtNomCta.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Cta2", txtCta2.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@NomCta2", txtNomCta2.Text.Trim)
            cmdDatos.ExecuteNonQuery()
            If bolExistePrv = True Then
                strTipo = "M"
                strActividad = "Modificación: Proveedor " & txtPrv.Text & " " & txtNom.Text.Trim
            Else
                strTipo = "A"
                strActividad = "Alta: Proveedor " & txtPrv.Text & " " & txtNom.Text.Trim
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
        If Len(txtPrv.Text.Trim) = 0 Then
            Beep()
            ErrorProv.SetError(txtPrv, MsgErr(0))
            txtPrv.Focus()
            Return False
        Else
            ErrorProv.SetError(txtPrv, "")
        End If
        If Len(txtNom.Text.Trim) = 0 Then
            Beep()
            ErrorProv.SetError(txtNom, MsgErr(0))
            txtNom.Focus()
            Return False
        Else
            ErrorProv.SetError(txtNom, "")
        End If
        Leer_Ciudad()
        If bolExisteCiu = False Then
            Beep()
            ErrorProv.SetError(txtCiu, MsgErr(6))
            txtCiu.Focus()
            Return False
        Else
            ErrorProv.SetError(txtCiu, "")
        End If
        Return True
    End Function

    Private Sub Inicializar_camposTxt()
        txtPrv.Text = "" : txtNom.Text = "" : txtRfc.Text = "" : txtDom.Text = "" : txtCol.Text = "" : txtCiu.Text = "" : txtCp.Text = "" : txtTel.Text = "" : txtEma.Text = "" : txtEma2.Text = "" : txtCta.Text = "" : txtNomCta.Text = "" : txtCta2.Text = "" : txtNomCta2.Text = ""
        bolExistePrv = False
        lblModif.Visible = False
        ErrorProv.SetError(txtPrv, "")
        ErrorProv.SetError(txtNom, "")
        ErrorProv.SetError(txtRfc, "")
        ErrorProv.SetError(txtDom, "")
        ErrorProv.SetError(txtCol, "")
        ErrorProv.SetError(txtCiu, "")
        ErrorProv.SetError(txtCp, "")
        ErrorProv.SetError(txtTel, "")
        ErrorProv.SetError(txtEma, "")
        ErrorProv.SetError(txtEma2, "")
        ErrorProv.SetError(txtCta, "")
        ErrorProv.SetError(txtNomCta, "")
        ErrorProv.SetError(txtCta2, "")
        ErrorProv.SetError(txtNomCta2, "")
    End Sub

    Private Sub txtCiu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCiu.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCiu_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCiu.LostFocus
        If Len(txtCiu.Text.Trim) = 0 Then Exit Sub
        txtCiu.Text = StrDup(4 - Len(txtCiu.Text.Trim), "0") & txtCiu.Text.Trim
        Leer_Ciudad()
        If bolExisteCiu = False Then ErrorProv.SetError(txtCiu, MsgErr(6)) Else ErrorProv.SetError(txtCiu, "")
    End Sub

    Private Sub Leer_Ciudad()
        Try
            bolExisteCiu = False
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @Cve"
            cmdCiudades = New SqlCommand(strCiudades, cnnBDOpeCiu)
            cmdCiudades.Parameters.AddWithValue("@Cve", txtCiu.Text.Trim)
            darCiudades = cmdCiudades.ExecuteReader()
            If darCiudades.HasRows Then
                If darCiudades.Read Then bolExisteCiu = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try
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
