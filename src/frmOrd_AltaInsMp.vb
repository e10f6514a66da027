Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Alta y modificación de insumos (OpeIns). La clave es el tipo (0, 1 o 3) más cinco dígitos, como
''' la parten las pantallas de captura (txtTipIns y txtIns); se busca al salir de txtIns: si existe se
''' cargan sus datos y Guardar lo modifica; si no, Guardar lo da de alta. Un insumo bloqueado lleva
''' "*" como primer carácter de la descripción y se guarda tal como se escribe, con su marca.
''' txtCms1 es el costo de compra (ordinal 4, el precio que proponen las órdenes de compra) y
''' mnuGpoPolCom, en el menú contextual del grupo, consulta los grupos (las agrupaciones de la
''' política de compra) para asignar el del insumo.
''' </summary>
Public Class frmOrd_AltaInsMp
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
    Friend WithEvents txtTipIns As System.Windows.Forms.TextBox
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents txtUco As System.Windows.Forms.TextBox
    Friend WithEvents txtCms1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTabIva As System.Windows.Forms.TextBox
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents txtSel As System.Windows.Forms.TextBox
    Friend WithEvents txtUem As System.Windows.Forms.TextBox
    Friend WithEvents txtEmp As System.Windows.Forms.TextBox
    Friend WithEvents cmnuGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuGpoPolCom As System.Windows.Forms.MenuItem

    Private cnnBDOpe As New SqlConnection
    Private cmdIns As New SqlCommand
    Private darIns As SqlDataReader
    Private strIns As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private bolExisteIns As Boolean
    Private decValor As Decimal
    Private cnnBDOpeIva As New SqlConnection
    Private cmdIva As New SqlCommand
    Private darIva As SqlDataReader
    Private strIva As String
    Private bolExisteIva As Boolean
    Private strClaveIns As String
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
        Me.txtTipIns = New System.Windows.Forms.TextBox
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.cmnuGpo = New System.Windows.Forms.ContextMenu
        Me.mnuGpoPolCom = New System.Windows.Forms.MenuItem
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.txtUco = New System.Windows.Forms.TextBox
        Me.txtCms1 = New System.Windows.Forms.TextBox
        Me.txtTabIva = New System.Windows.Forms.TextBox
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.txtSel = New System.Windows.Forms.TextBox
        Me.txtUem = New System.Windows.Forms.TextBox
        Me.txtEmp = New System.Windows.Forms.TextBox
        Me.ErrorProv.ContainerControl = Me
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ConsultarToolStripButton})
        Me.PicLogo.Location = New System.Drawing.Point(440, 30) : Me.PicLogo.Size = New System.Drawing.Size(64, 64)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblModif.Location = New System.Drawing.Point(330, 40) : Me.lblModif.AutoSize = True
        Me.lblModif.Text = "Modificación" : Me.lblModif.ForeColor = System.Drawing.Color.Red : Me.lblModif.Visible = False
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Insumo"
        Me.txtTipIns.Location = New System.Drawing.Point(140, 40) : Me.txtTipIns.Size = New System.Drawing.Size(20, 20) : Me.txtTipIns.MaxLength = 1
        Me.Label10.Location = New System.Drawing.Point(230, 43) : Me.Label10.AutoSize = True : Me.Label10.Text = "(tipo 0, 1 o 3 y número)"
        Me.txtIns.Location = New System.Drawing.Point(165, 40) : Me.txtIns.Size = New System.Drawing.Size(60, 20) : Me.txtIns.MaxLength = 5
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Descripción"
        Me.txtDes.Location = New System.Drawing.Point(140, 70) : Me.txtDes.Size = New System.Drawing.Size(280, 20) : Me.txtDes.MaxLength = 100
        Me.Label3.Location = New System.Drawing.Point(12, 103) : Me.Label3.AutoSize = True : Me.Label3.Text = "Unidad"
        Me.txtUco.Location = New System.Drawing.Point(140, 100) : Me.txtUco.Size = New System.Drawing.Size(100, 20) : Me.txtUco.MaxLength = 10
        Me.Label4.Location = New System.Drawing.Point(12, 133) : Me.Label4.AutoSize = True : Me.Label4.Text = "Costo de compra"
        Me.txtCms1.Location = New System.Drawing.Point(140, 130) : Me.txtCms1.Size = New System.Drawing.Size(100, 20) : Me.txtCms1.MaxLength = 14
        Me.txtCms1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label5.Location = New System.Drawing.Point(12, 163) : Me.Label5.AutoSize = True : Me.Label5.Text = "Tabla de iva"
        Me.txtTabIva.Location = New System.Drawing.Point(140, 160) : Me.txtTabIva.Size = New System.Drawing.Size(28, 20) : Me.txtTabIva.MaxLength = 1
        Me.Label6.Location = New System.Drawing.Point(12, 193) : Me.Label6.AutoSize = True : Me.Label6.Text = "Grupo"
        Me.txtGpo.Location = New System.Drawing.Point(140, 190) : Me.txtGpo.Size = New System.Drawing.Size(44, 20) : Me.txtGpo.MaxLength = 3
        Me.Label7.Location = New System.Drawing.Point(12, 223) : Me.Label7.AutoSize = True : Me.Label7.Text = "Selección"
        Me.txtSel.Location = New System.Drawing.Point(140, 220) : Me.txtSel.Size = New System.Drawing.Size(44, 20) : Me.txtSel.MaxLength = 3
        Me.Label8.Location = New System.Drawing.Point(12, 253) : Me.Label8.AutoSize = True : Me.Label8.Text = "Unidad de empaque"
        Me.txtUem.Location = New System.Drawing.Point(140, 250) : Me.txtUem.Size = New System.Drawing.Size(100, 20) : Me.txtUem.MaxLength = 10
        Me.Label9.Location = New System.Drawing.Point(12, 283) : Me.Label9.AutoSize = True : Me.Label9.Text = "Factor de empaque"
        Me.txtEmp.Location = New System.Drawing.Point(140, 280) : Me.txtEmp.Size = New System.Drawing.Size(100, 20) : Me.txtEmp.MaxLength = 14
        Me.txtEmp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.mnuGpoPolCom.Text = "&Consultar grupos"
        Me.cmnuGpo.MenuItems.Add(Me.mnuGpoPolCom)
        Me.txtGpo.ContextMenu = Me.cmnuGpo
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.PicLogo, Me.lblModif, Me.Label1, Me.txtTipIns, Me.txtIns, Me.Label10, Me.Label2, Me.txtDes, Me.Label3, Me.txtUco, Me.Label4, Me.txtCms1, Me.Label5, Me.txtTabIva, Me.Label6, Me.txtGpo, Me.Label7, Me.txtSel, Me.Label8, Me.txtUem, Me.Label9, Me.txtEmp})
        Me.ClientSize = New System.Drawing.Size(520, 323)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmOrd_AltaInsMp"
        Me.Text = "Alta de insumos"
    End Sub

    Private Sub frmOrd_AltaInsMp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
        txtTipIns.Focus()
    End Sub

    Private Sub txtTipIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtTipIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        If Len(txtTipIns.Text) = txtTipIns.MaxLength Then
            ' Sólo los tipos de insumo 0, 1 y 3, como en las pantallas de captura.
            Select Case Val(txtTipIns.Text)
                Case 0, 1, 3 : ErrorProv.SetError(txtTipIns, "") : txtIns.Focus()
                Case Else : Beep() : ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido") : txtTipIns.Focus()
            End Select
        End If
    End Sub

    Private Sub txtTipIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtIns.Focus()
    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtDes.Focus()
    End Sub

    Private Sub txtIns_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.LostFocus
        If Len(txtIns.Text) = 0 Or Len(txtTipIns.Text) = 0 Then Exit Sub
        ' Rellena con ceros a la izquierda: "5" queda "00005".
        txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
        ErrorProv.SetError(txtIns, "")
        Leer_Ins()
        lblModif.Visible = bolExisteIns
    End Sub

    Private Sub txtTexto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDes.KeyPress, txtUco.KeyPress, txtUem.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    Private Sub txtClave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTabIva.KeyPress, txtGpo.KeyPress, txtSel.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtTabIva_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.LostFocus
        ' Sin tabla se toma la "1", como las pantallas de captura cuando el insumo no la tiene.
        If Len(txtTabIva.Text) = 0 Then txtTabIva.Text = "1"
        Leer_Iva()
        If bolExisteIva = False Then ErrorProv.SetError(txtTabIva, MsgErr(7)) Else ErrorProv.SetError(txtTabIva, "")
    End Sub

    Private Sub txtGpoSel_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.LostFocus, txtSel.LostFocus
        Dim txtCampo As TextBox = CType(sender, TextBox)
        If Len(txtCampo.Text) > 0 Then txtCampo.Text = StrDup(3 - Len(txtCampo.Text), "0") & txtCampo.Text
    End Sub

    Private Sub mnuGpoPolCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGpoPolCom.Click
        modClaveGpo = ""
        Dim frmB As New frmOrd_ConsultaGrupos
        frmB.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            txtSel.Focus()
        End If
    End Sub

    Private Sub txtCms1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCms1.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtImporte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCms1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCms1.LostFocus
        Try : txtCms1.Text = Format(CDec(txtCms1.Text), "##0.0000") : Catch ex As Exception : txtCms1.Text = Format(0, "##0.0000") : End Try
    End Sub

    Private Sub txtEmp_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.LostFocus
        Try : txtEmp.Text = Format(CDec(txtEmp.Text), "##0.0000") : Catch ex As Exception : txtEmp.Text = Format(0, "##0.0000") : End Try
    End Sub

    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtUco.Focus()
        If e.KeyCode = Keys.Up Then txtIns.Focus()
    End Sub

    Private Sub txtUco_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUco.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtCms1.Focus()
        If e.KeyCode = Keys.Up Then txtDes.Focus()
    End Sub

    Private Sub txtCms1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCms1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtTabIva.Focus()
        If e.KeyCode = Keys.Up Then txtUco.Focus()
    End Sub

    Private Sub txtTabIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTabIva.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtGpo.Focus()
        If e.KeyCode = Keys.Up Then txtCms1.Focus()
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtSel.Focus()
        If e.KeyCode = Keys.Up Then txtTabIva.Focus()
    End Sub

    Private Sub txtSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSel.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtUem.Focus()
        If e.KeyCode = Keys.Up Then txtGpo.Focus()
    End Sub

    Private Sub txtUem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUem.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtEmp.Focus()
        If e.KeyCode = Keys.Up Then txtSel.Focus()
    End Sub

    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Up Then txtUem.Focus()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_camposTxt()
        txtTipIns.Focus()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        If ValidaCampos() = False Then Exit Sub
        Grabar_Ins()
        Inicializar_camposTxt()
        txtTipIns.Focus()
    End Sub

    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        modClaveIns = ""
        ' Sin tipo capturado se pasan todos los tipos (4) a la consulta.
        If Len(txtTipIns.Text) = 0 Then modTip = 4 Else modTip = CInt(Val(txtTipIns.Text))
        Dim frmB As New frmOrd_ConsultaInsumos
        frmB.ShowDialog()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' La consulta regresa la clave completa: el primer carácter es el tipo.
            txtTipIns.Text = Mid(modClaveIns, 1, 1) : txtIns.Text = Mid(modClaveIns, 2)
            Leer_Ins()
            lblModif.Visible = bolExisteIns
            txtDes.Focus()
        End If
    End Sub

    Private Sub Leer_Ins()
        ' La clave del insumo es el tipo seguido del número, sin separador.
        strClaveIns = txtTipIns.Text & txtIns.Text
        Try
            bolExisteIns = False
            txtDes.Text = "" : txtUco.Text = "" : txtCms1.Text = "" : txtTabIva.Text = "" : txtGpo.Text = "" : txtSel.Text = "" : txtUem.Text = "" : txtEmp.Text = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Clave"
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Clave", strClaveIns)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        txtDes.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtUco.Text = darIns.GetString(2).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtCms1.Text = Format(darIns.GetDecimal(4), "##0.0000")
                    Catch ex As Exception
                    End Try
                    Try
                        txtTabIva.Text = darIns.GetString(14).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtGpo.Text = darIns.GetString(3).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtSel.Text = darIns.GetString(5).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtUem.Text = darIns.GetString(38).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        txtEmp.Text = Format(darIns.GetDecimal(37), "##0.0000")
                    Catch ex As Exception
                    End Try
                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Grabar_Ins()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            If bolExisteIns = True Then
                strDatos = "UPDATE OpeIns SET OpeIns_Des = @Des, OpeIns_Uco = @Uco, OpeIns_Pco = @Pco, OpeIns_Iva = @Iva, OpeIns_Gpo = @Gpo, OpeIns_Sel = @Sel, OpeIns_Uem = @Uem, OpeIns_Emp = @Emp, OpeIns_Tip = @Tip WHERE OpeIns_Cve = @Clave"
            Else
                strDatos = "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pco, OpeIns_Iva, OpeIns_Gpo, OpeIns_Sel, OpeIns_Uem, OpeIns_Emp, OpeIns_Tip) VALUES (@Clave, @Des, @Uco, @Pco, @Iva, @Gpo, @Sel, @Uem, @Emp, @Tip)"
            End If
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Clave", strClaveIns)
            cmdDatos.Parameters.AddWithValue("@Tip", txtTipIns.Text)
            cmdDatos.Parameters.AddWithValue("@Des", txtDes.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Uco", txtUco.Text.Trim)
            Try : decValor = CDec(txtCms1.Text) : Catch ex As Exception : decValor = 0 : End Try
            cmdDatos.Parameters.AddWithValue("@Pco", decValor)
            cmdDatos.Parameters.AddWithValue("@Iva", txtTabIva.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Gpo", txtGpo.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Sel", txtSel.Text.Trim)
            cmdDatos.Parameters.AddWithValue("@Uem", txtUem.Text.Trim)
            Try : decValor = CDec(txtEmp.Text) : Catch ex As Exception : decValor = 0 : End Try
            cmdDatos.Parameters.AddWithValue("@Emp", decValor)
            cmdDatos.ExecuteNonQuery()
            If bolExisteIns = True Then
                strTipo = "M"
                strActividad = "Modificación: Insumo " & strClaveIns & " " & txtDes.Text.Trim
            Else
                strTipo = "A"
                strActividad = "Alta: Insumo " & strClaveIns & " " & txtDes.Text.Trim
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
        Select Case txtTipIns.Text
            Case "0", "1", "3" : ErrorProv.SetError(txtTipIns, "")
            Case Else
                Beep()
                If Len(txtTipIns.Text) = 0 Then ErrorProv.SetError(txtTipIns, MsgErr(0)) Else ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido")
                txtTipIns.Focus()
                Return False
        End Select
        If Len(txtIns.Text.Trim) = 0 Then
            Beep()
            ErrorProv.SetError(txtIns, MsgErr(0))
            txtIns.Focus()
            Return False
        Else
            ErrorProv.SetError(txtIns, "")
        End If
        If Len(txtDes.Text.Trim) = 0 Then
            Beep()
            ErrorProv.SetError(txtDes, MsgErr(0))
            txtDes.Focus()
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
        End If
        If Len(txtTabIva.Text) = 0 Then txtTabIva.Text = "1"
        Leer_Iva()
        If bolExisteIva = False Then
            Beep()
            ErrorProv.SetError(txtTabIva, MsgErr(7))
            txtTabIva.Focus()
            Return False
        Else
            ErrorProv.SetError(txtTabIva, "")
        End If
        Return True
    End Function

    Private Sub Leer_Iva()
        Try
            bolExisteIva = False
            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIva.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdIva = New SqlCommand(strIva, cnnBDOpeIva)
            cmdIva.Parameters.AddWithValue("@Clave", txtTabIva.Text)
            darIva = cmdIva.ExecuteReader()
            If darIva.HasRows Then
                If darIva.Read Then bolExisteIva = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIva.Dispose()
            If darIva IsNot Nothing Then darIva.Close()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_camposTxt()
        txtTipIns.Text = "" : txtIns.Text = "" : txtDes.Text = "" : txtUco.Text = "" : txtCms1.Text = "" : txtTabIva.Text = "" : txtGpo.Text = "" : txtSel.Text = "" : txtUem.Text = "" : txtEmp.Text = ""
        bolExisteIns = False
        lblModif.Visible = False
        ErrorProv.SetError(txtTipIns, "")
        ErrorProv.SetError(txtIns, "")
        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtUco, "")
        ErrorProv.SetError(txtCms1, "")
        ErrorProv.SetError(txtTabIva, "")
        ErrorProv.SetError(txtGpo, "")
        ErrorProv.SetError(txtSel, "")
        ErrorProv.SetError(txtUem, "")
        ErrorProv.SetError(txtEmp, "")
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
