Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Agrupaciones: los insumos de un grupo (OpeStk) con su cantidad máxima, que las pantallas de
''' captura cargan de vwStk (aGpo, aIns, aCan). Se captura el grupo (debe existir en OpeGpo) y el
''' insumo; al salir del insumo se busca su renglón en el grupo: si existe se carga y Guardar lo
''' modifica; si no, Guardar lo da de alta. La rejilla muestra los insumos del grupo.
''' </summary>
Public Class frmOrd_AltaAgrupaciones
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds ErrorProv so that Dispose releases it.
    ''' </summary>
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
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    Friend WithEvents txtTipIns As System.Windows.Forms.TextBox
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents lblIns As System.Windows.Forms.Label
    Friend WithEvents txtMax As System.Windows.Forms.TextBox
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents grdStk As System.Windows.Forms.DataGrid

    ''' <summary>
    ''' A single connection is shared by every read and write. Each method sets the connection
    ''' string, opens the connection, and closes and disposes it in Finally; because disposing
    ''' clears the connection string, each method must set it again before Open.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cmdGpo As New SqlCommand
    Private darGpo As SqlDataReader
    Private strGpo As String
    Private cmdIns As New SqlCommand
    Private darIns As SqlDataReader
    Private strIns As String
    Private cmdStk As New SqlCommand
    Private darStk As SqlDataReader
    Private strStk As String
    Private dapStk As New SqlDataAdapter
    Private dasStk As New DataSet
    Private davStk As New DataView
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    ''' <summary>
    ''' These flags hold the outcome of the last Leer_Grupo, Leer_Ins and Leer_Stk. Grabar_Stk uses
    ''' bolExisteStk to choose between update and insert.
    ''' </summary>
    Private bolExisteGpo As Boolean
    Private bolExisteIns As Boolean
    Private bolExisteStk As Boolean
    ''' <summary>
    ''' OpeStk_Con of the row found by Leer_Stk, or 0 when no row was found.
    ''' </summary>
    Private intCon As Integer
    Private decMax As Decimal
    Private strClaveIns As String
    ''' <summary>
    ''' True while Guardar runs its own LostFocus calls and validation, so those calls only pad the
    ''' fields and do not reload or clear them.
    ''' </summary>
    Private bolRevisando As Boolean
    ''' <summary>
    ''' Has slots 0 to 10. Msg_Error fills 0 to 7, and this form uses only slot 0.
    ''' </summary>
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
        Me.txtGpo = New System.Windows.Forms.TextBox
        Me.lblGpo = New System.Windows.Forms.Label
        Me.txtTipIns = New System.Windows.Forms.TextBox
        Me.txtIns = New System.Windows.Forms.TextBox
        Me.lblIns = New System.Windows.Forms.Label
        Me.txtMax = New System.Windows.Forms.TextBox
        Me.cmnuIns = New System.Windows.Forms.ContextMenu
        Me.mnuConIns = New System.Windows.Forms.MenuItem
        Me.grdStk = New System.Windows.Forms.DataGrid
        Me.ErrorProv.ContainerControl = Me
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ConsultarToolStripButton})
        Me.PicLogo.Location = New System.Drawing.Point(520, 30) : Me.PicLogo.Size = New System.Drawing.Size(64, 64)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblModif.Location = New System.Drawing.Point(420, 103) : Me.lblModif.AutoSize = True
        Me.lblModif.Text = "Modificación" : Me.lblModif.ForeColor = System.Drawing.Color.Red : Me.lblModif.Visible = False
        Me.Label1.Location = New System.Drawing.Point(12, 43) : Me.Label1.AutoSize = True : Me.Label1.Text = "Grupo"
        Me.txtGpo.Location = New System.Drawing.Point(120, 40) : Me.txtGpo.Size = New System.Drawing.Size(40, 20) : Me.txtGpo.MaxLength = 3
        Me.lblGpo.Location = New System.Drawing.Point(170, 43) : Me.lblGpo.Size = New System.Drawing.Size(300, 20)
        Me.Label2.Location = New System.Drawing.Point(12, 73) : Me.Label2.AutoSize = True : Me.Label2.Text = "Insumo"
        Me.txtTipIns.Location = New System.Drawing.Point(120, 70) : Me.txtTipIns.Size = New System.Drawing.Size(20, 20) : Me.txtTipIns.MaxLength = 1
        Me.txtIns.Location = New System.Drawing.Point(145, 70) : Me.txtIns.Size = New System.Drawing.Size(60, 20) : Me.txtIns.MaxLength = 5
        Me.lblIns.Location = New System.Drawing.Point(215, 73) : Me.lblIns.Size = New System.Drawing.Size(300, 20)
        Me.Label3.Location = New System.Drawing.Point(12, 103) : Me.Label3.AutoSize = True : Me.Label3.Text = "Cantidad máxima"
        Me.txtMax.Location = New System.Drawing.Point(120, 100) : Me.txtMax.Size = New System.Drawing.Size(100, 20) : Me.txtMax.MaxLength = 14
        Me.txtMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.mnuConIns.Text = "&Consultar insumos"
        Me.cmnuIns.MenuItems.Add(Me.mnuConIns)
        Me.txtIns.ContextMenu = Me.cmnuIns
        Me.grdStk.Location = New System.Drawing.Point(12, 135) : Me.grdStk.Size = New System.Drawing.Size(576, 260)
        Me.grdStk.ReadOnly = True : Me.grdStk.CaptionText = "Insumos del grupo"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.PicLogo, Me.lblModif, Me.Label1, Me.txtGpo, Me.lblGpo, Me.Label2, Me.txtTipIns, Me.txtIns, Me.lblIns, Me.Label3, Me.txtMax, Me.grdStk})
        Me.ClientSize = New System.Drawing.Size(600, 410)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmOrd_AltaAgrupaciones"
        Me.Text = "Agrupaciones"
    End Sub

    ''' <summary>
    ''' Messages are loaded first because the clearing step can use them. Clearing also binds the
    ''' empty grid. mGrd must be set before ResizeGrid, because ResizeGrid reads the shared mGrd.
    ''' </summary>
    Private Sub frmOrd_AltaAgrupaciones_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Msg_Error()
        Inicializar_camposTxt()
        Dim objResize As New claseResizeForm
        ' mWidht and mHeight give the screen size the form was designed for.
        objResize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdStk
        objResize.ResizeGrid()
        Me.CenterToScreen()
        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        ' The empty catches mean a logo or icon that cannot be set leaves the default. The icon is
        ' Nothing when the small logo file is missing.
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

    ''' <summary>
    ''' Shared by the three key boxes. Enter, Tab and Esc are swallowed because movement is handled
    ''' in KeyDown. Digits and control keys pass, and every other key is dropped.
    ''' </summary>
    Private Sub txtClave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress, txtTipIns.KeyPress, txtIns.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        ' Enter or Down moves from the group to the insumo type.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtTipIns.Focus()
    End Sub

    Private Sub txtGpo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.LostFocus
        ' An empty group is neither padded nor looked up.
        If Len(txtGpo.Text) = 0 Then Exit Sub
        ' Rellena con ceros a la izquierda: "5" queda "005".
        txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
        ' El foco que pone una revisión de Guardar sólo rellena: lo tecleado se queda en pantalla.
        If bolRevisando = False Then Proceso_Grupo()
    End Sub

    Private Sub txtTipIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        ' Runs once the one-character type box is full. Types 0, 1 and 3 are accepted and focus
        ' jumps to the number. Any other digit, such as 2, beeps, shows an error and keeps the
        ' focus.
        If Len(txtTipIns.Text) = txtTipIns.MaxLength Then
            Select Case Val(txtTipIns.Text)
                Case 0, 1, 3 : ErrorProv.SetError(txtTipIns, "") : txtIns.Focus()
                Case Else : Beep() : ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido") : txtTipIns.Focus()
            End Select
        End If
    End Sub

    Private Sub txtTipIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtIns.Focus()
        ' Up moves back to the group.
        If e.KeyCode = Keys.Up Then txtGpo.Focus()
    End Sub

    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        ' Enter or Down goes on to the maximum quantity, and Up goes back to the type.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtMax.Focus()
        If e.KeyCode = Keys.Up Then txtTipIns.Focus()
    End Sub

    Private Sub txtIns_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIns.LostFocus
        ' Both the type and the number are needed; without either, there is no padding and no
        ' lookup.
        If Len(txtIns.Text) = 0 Or Len(txtTipIns.Text) = 0 Then Exit Sub
        ' Rellena con ceros a la izquierda: "42" queda "00042".
        txtIns.Text = StrDup(5 - Len(txtIns.Text), "0") & txtIns.Text
        ' The padding above still runs during Guardar; only the lookup is skipped.
        If bolRevisando = False Then Proceso_Insumo()
    End Sub

    Private Sub txtMax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMax.KeyPress
        ' Same as the key handler, but "." is also allowed for the decimal quantity.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtMax_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMax.KeyDown
        ' Up returns to the insumo number.
        If e.KeyCode = Keys.Up Then txtIns.Focus()
    End Sub

    Private Sub txtMax_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMax.LostFocus
        ' Normalises the quantity to four decimals, so "2.5" becomes "2.5000". Empty or unreadable
        ' text becomes "0.0000".
        Try : txtMax.Text = Format(CDec(txtMax.Text), "##0.0000") : Catch ex As Exception : txtMax.Text = Format(0, "##0.0000") : End Try
    End Sub

    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        ' Cleared so that an empty value after the dialog means nothing was chosen.
        modClaveIns = ""
        ' With no type typed, 4 is passed in modTip. Otherwise the typed type is passed.
        If Len(txtTipIns.Text) = 0 Then modTip = 4 Else modTip = CInt(Val(txtTipIns.Text))
        Dim frmB As New frmOrd_ConsultaInsumos
        frmB.ShowDialog()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' The returned key is split with its first character as the type and the rest as the
            ' number, so "100042" gives "1" and "00042".
            txtTipIns.Text = Mid(modClaveIns, 1, 1) : txtIns.Text = Mid(modClaveIns, 2)
            Proceso_Insumo()
            txtMax.Focus()
        End If
    End Sub

    Private Sub grdStk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdStk.Click
        ' Carga en los campos el insumo del renglón elegido.
        If davStk.Count > 0 AndAlso grdStk.CurrentRowIndex >= 0 Then
            ' The row index selects a row in davStk; the key is trimmed and split the same way as
            ' a lookup result.
            strClaveIns = davStk(grdStk.CurrentRowIndex)("aIns").ToString.Trim
            txtTipIns.Text = Mid(strClaveIns, 1, 1) : txtIns.Text = Mid(strClaveIns, 2)
            Proceso_Insumo()
            txtMax.Focus()
        End If
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_camposTxt()
        txtGpo.Focus()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        ' Set before the forced LostFocus calls so they skip their lookups.
        bolRevisando = True
        ' El grupo o el insumo pudieron teclearse sin salir del campo: se rellenan como al salir de ellos.
        txtGpo_LostFocus(txtGpo, EventArgs.Empty) : txtIns_LostFocus(txtIns, EventArgs.Empty)
        Dim bolValido As Boolean = ValidaCampos()
        ' Cleared before the early exit, so later focus changes run their lookups again.
        bolRevisando = False
        If bolValido = False Then Exit Sub
        ' Saving happens only after the group and insumo are confirmed to exist.
        Grabar_Stk()
        ' El grupo se conserva para seguir capturando sus insumos.
        Inicializar_Insumo()
        ' Reloads the grid so the saved row appears with its new maximum.
        Exhibir_grid()
        txtTipIns.Focus()
    End Sub

    ''' <summary>
    ''' Same pattern as the insumo lookup: the global key is cleared, and an empty result returns
    ''' focus to the field.
    ''' </summary>
    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        modClaveGpo = ""
        Dim frmB As New frmOrd_ConsultarAgrupaciones
        frmB.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Proceso_Grupo()
            txtTipIns.Focus()
        End If
    End Sub

    Private Sub Proceso_Grupo()
        ' The insumo fields are cleared first, so an insumo loaded for the previous group is not
        ' saved under the new one.
        Inicializar_Insumo()
        Leer_Grupo()
        If bolExisteGpo = False Then
            Beep()
            ErrorProv.SetError(txtGpo, "No existe la agrupación")
        Else
            ErrorProv.SetError(txtGpo, "")
        End If
        ' The grid is reloaded even for a group that does not exist, which shows no rows.
        Exhibir_grid()
    End Sub

    Private Sub Proceso_Insumo()
        ' The insumo key is the type followed by the number, for example "1" + "00042" = "100042".
        strClaveIns = txtTipIns.Text & txtIns.Text
        Leer_Ins()
        If bolExisteIns = False Then
            Beep()
            ErrorProv.SetError(txtIns, "El insumo no existe")
            ' For an unknown insumo the quantity and the modification mark are cleared as well, so
            ' no earlier row's data is left showing.
            bolExisteStk = False : lblModif.Visible = False : txtMax.Text = ""
            Exit Sub
        End If
        ErrorProv.SetError(txtIns, "")
        Leer_Stk()
        ' The "Modificación" label is shown only when the insumo already has a row in the group.
        lblModif.Visible = bolExisteStk
    End Sub

    Private Sub Leer_Grupo()
        Try
            ' Reset before the query, so any failure leaves the group marked as missing.
            bolExisteGpo = False
            lblGpo.Text = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            cmdGpo.Parameters.AddWithValue("@Clave", txtGpo.Text)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        ' Column 1 holds the group name. The empty catch leaves the label blank
                        ' when that column cannot be read as a string.
                        lblGpo.Text = darGpo.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteGpo = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            ' The reader may never have been assigned if Open or ExecuteReader failed.
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Leer_Ins()
        Try
            ' Same pattern as Leer_Grupo, using the combined type and number key.
            bolExisteIns = False
            lblIns.Text = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", strClaveIns)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        lblIns.Text = darIns.GetString(1).Trim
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

    ''' <summary>
    ''' Busca el renglón del insumo en el grupo; intCon guarda su OpeStk_Con para modificarlo.
    ''' </summary>
    Private Sub Leer_Stk()
        Try
            bolExisteStk = False
            ' The previous row's key and quantity are cleared first, so an insumo not yet in the
            ' group shows an empty quantity and Grabar_Stk inserts it.
            intCon = 0
            txtMax.Text = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strStk = "SELECT OpeStk_Con, OpeStk_Max FROM OpeStk WHERE OpeStk_Gpo = @Gpo AND OpeStk_Ins = @Ins"
            cmdStk = New SqlCommand(strStk, cnnBDOpe)
            cmdStk.Parameters.AddWithValue("@Gpo", txtGpo.Text)
            cmdStk.Parameters.AddWithValue("@Ins", strClaveIns)
            darStk = cmdStk.ExecuteReader()
            If darStk.HasRows Then
                If darStk.Read Then
                    ' GetInt32 requires OpeStk_Con to be an integer column.
                    intCon = darStk.GetInt32(0)
                    Try
                        ' The stored maximum is shown with four decimals, in the same format that
                        ' txtMax_LostFocus uses.
                        txtMax.Text = Format(darStk.GetDecimal(1), "##0.0000")
                    Catch ex As Exception
                    End Try
                    bolExisteStk = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdStk.Dispose()
            If darStk IsNot Nothing Then darStk.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Exhibir_grid()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' With an empty group the query returns no rows, but the grid is still bound.
            strStk = "SELECT aIns, aDes, aUni, aCan FROM vwStk WHERE aGpo = @Gpo ORDER BY aIns"
            dapStk.SelectCommand = New SqlCommand(strStk, cnnBDOpe)
            dapStk.SelectCommand.Parameters.AddWithValue("@Gpo", txtGpo.Text)
            ' A new DataSet on each call, so rows from the previous group do not remain.
            dasStk = New DataSet
            dapStk.Fill(dasStk, "tblStk")
            davStk = dasStk.Tables("tblStk").DefaultView
            grdStk.DataSource = Vista_Rejilla(davStk)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapStk.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Grabar_Stk()
        ' A quantity that cannot be read is saved as 0.
        Try : decMax = CDec(txtMax.Text) : Catch ex As Exception : decMax = 0 : End Try
        ' El grupo o el insumo pudieron teclearse sin salir del campo: se busca el renglón de los que están en pantalla.
        Leer_Stk()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' An existing row is updated through its OpeStk_Con, and a new pair of group and
            ' insumo is inserted.
            If bolExisteStk = True Then
                strDatos = "UPDATE OpeStk SET OpeStk_Max = @Max WHERE OpeStk_Con = @Con"
                cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
                cmdDatos.Parameters.AddWithValue("@Max", decMax)
                cmdDatos.Parameters.AddWithValue("@Con", intCon)
            Else
                strDatos = "INSERT INTO OpeStk (OpeStk_Gpo, OpeStk_Ins, OpeStk_Max) VALUES (@Gpo, @Ins, @Max)"
                cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
                cmdDatos.Parameters.AddWithValue("@Gpo", txtGpo.Text)
                cmdDatos.Parameters.AddWithValue("@Ins", strClaveIns)
                cmdDatos.Parameters.AddWithValue("@Max", decMax)
            End If
            cmdDatos.ExecuteNonQuery()
            ' The type ("M" or "A") and the activity text go into strTipo and strActividad before
            ' Registra_seguridad is called.
            If bolExisteStk = True Then
                strTipo = "M"
                strActividad = "Modificación: Agrupación " & txtGpo.Text & ", Insumo " & strClaveIns & ", Máximo " & Format(decMax, "##0.0000")
            Else
                strTipo = "A"
                strActividad = "Alta: Agrupación " & txtGpo.Text & ", Insumo " & strClaveIns & ", Máximo " & Format(decMax, "##0.0000")
            End If
            ' This runs only after ExecuteNonQuery succeeds, so a failed write leaves no log
            ' entry.
            Registra_seguridad()
            ' A beep is the only success signal.
            Beep()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Checks the fields in screen order, stops at the first failure and puts focus there. The
    ''' group and insumo are read again from the database.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        If Len(txtGpo.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtGpo, MsgErr(0))
            txtGpo.Focus()
            Return False
        End If
        Leer_Grupo()
        If bolExisteGpo = False Then
            Beep()
            ErrorProv.SetError(txtGpo, "No existe la agrupación")
            txtGpo.Focus()
            Return False
        Else
            ErrorProv.SetError(txtGpo, "")
        End If
        ' Either part of the insumo missing counts as empty.
        If Len(txtTipIns.Text) = 0 Or Len(txtIns.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtIns, MsgErr(0))
            txtTipIns.Focus()
            Return False
        End If
        ' Rebuilt from the screen because the fields may have changed since the last lookup.
        ' Grabar_Stk uses this value.
        strClaveIns = txtTipIns.Text & txtIns.Text
        Leer_Ins()
        If bolExisteIns = False Then
            Beep()
            ErrorProv.SetError(txtIns, "El insumo no existe")
            txtIns.Focus()
            Return False
        Else
            ErrorProv.SetError(txtIns, "")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Clears only the insumo part and keeps the group, which lets Guardar continue with the same
    ''' group.
    ''' </summary>
    Private Sub Inicializar_Insumo()
        txtTipIns.Text = "" : txtIns.Text = "" : lblIns.Text = "" : txtMax.Text = ""
        bolExisteStk = False : intCon = 0
        lblModif.Visible = False
        ErrorProv.SetError(txtTipIns, "")
        ErrorProv.SetError(txtIns, "")
    End Sub

    Private Sub Inicializar_camposTxt()
        ' Clears the group as well, then clears the insumo fields.
        txtGpo.Text = "" : lblGpo.Text = ""
        Inicializar_Insumo()
        ErrorProv.SetError(txtGpo, "")
        Exhibir_grid() ' sin grupo, vacía pero ligada: sin ligar, en Mono se cae al dejar el foco
    End Sub

    Private Sub Msg_Error()
        ' Slot 0 is the message for a required field.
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
