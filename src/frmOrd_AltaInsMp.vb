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
    Inherits frmOrd_AltaCatalogo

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

    ''' <summary>
    ''' This is scratch space for converting the two amount boxes in Parametros_Datos.
    ''' </summary>
    Private decValor As Decimal
    Private cnnBDOpeIva As New SqlConnection
    Private cmdIva As New SqlCommand
    Private darIva As SqlDataReader
    Private strIva As String
    ''' <summary>
    ''' Leer_Iva resets this flag to False on every call, so a query that fails leaves the table
    ''' counted as missing.
    ''' </summary>
    Private bolExisteIva As Boolean

    Public Sub New()
        InitializeComponent()
        ' txtTipIns is left out of txtDatos. The type joins the key through Clave and is sent on
        ' its own as @Tip.
        txtClave = txtIns : txtDatos = New TextBox() {txtDes, txtUco, txtCms1, txtTabIva, txtGpo, txtSel, txtUem, txtEmp}
        strNombre = "Insumo"
        strCat = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Clave"
        ' OpeIns_Tip is written as well, so the type is stored both as the first character of the
        ' key and in its own column.
        strModif = "UPDATE OpeIns SET OpeIns_Des = @Des, OpeIns_Uco = @Uco, OpeIns_Pco = @Pco, OpeIns_Iva = @Iva, OpeIns_Gpo = @Gpo, OpeIns_Sel = @Sel, OpeIns_Uem = @Uem, OpeIns_Emp = @Emp, OpeIns_Tip = @Tip WHERE OpeIns_Cve = @Clave"
        strAlta = "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_Des, OpeIns_Uco, OpeIns_Pco, OpeIns_Iva, OpeIns_Gpo, OpeIns_Sel, OpeIns_Uem, OpeIns_Emp, OpeIns_Tip) VALUES (@Clave, @Des, @Uco, @Pco, @Iva, @Gpo, @Sel, @Uem, @Emp, @Tip)"
    End Sub

    Private Sub InitializeComponent()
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
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtTipIns, Me.txtIns, Me.Label10, Me.Label2, Me.txtDes, Me.Label3, Me.txtUco, Me.Label4, Me.txtCms1, Me.Label5, Me.txtTabIva, Me.Label6, Me.txtGpo, Me.Label7, Me.txtSel, Me.Label8, Me.txtUem, Me.Label9, Me.txtEmp})
        Me.ClientSize = New System.Drawing.Size(520, 323)
        Me.Name = "frmOrd_AltaInsMp"
        Me.Text = "Alta de insumos"
    End Sub

    Private Sub txtNumero_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTipIns.KeyPress, txtTabIva.KeyPress, txtGpo.KeyPress, txtSel.KeyPress
        Tecla_numero(e)
    End Sub

    Private Sub txtTipIns_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTipIns.TextChanged
        ' The check runs only once the single allowed character is typed. For example, "2" beeps
        ' and keeps focus, while "3" clears the error and moves on to txtIns.
        If Len(txtTipIns.Text) = txtTipIns.MaxLength Then
            ' Sólo los tipos de insumo 0, 1 y 3, como en las pantallas de captura.
            Select Case Val(txtTipIns.Text)
                Case 0, 1, 3 : ErrorProv.SetError(txtTipIns, "") : txtIns.Focus()
                Case Else : Beep() : ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido") : txtTipIns.Focus()
            End Select
        End If
    End Sub

    Private Sub txtTipIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTipIns.KeyDown
        ' Enter or Down moves to the number even when the type is invalid; ValidaCampos rejects it
        ' later.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then txtIns.Focus()
    End Sub

    Private Sub txtTabIva_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.LostFocus
        ' Sin tabla se toma la "1", como las pantallas de captura cuando el insumo no la tiene.
        If Len(txtTabIva.Text) = 0 Then txtTabIva.Text = "1"
        ' Leaving the field looks the table up in OpeIva at once, so a missing table is flagged
        ' before saving.
        Leer_Iva()
        If bolExisteIva = False Then ErrorProv.SetError(txtTabIva, MsgErr(7)) Else ErrorProv.SetError(txtTabIva, "")
    End Sub

    Private Sub txtGpoSel_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.LostFocus, txtSel.LostFocus
        Dim txtCampo As TextBox = CType(sender, TextBox)
        ' Pads the value on the left with zeros to three digits, for example "7" becomes "007" and
        ' "45" becomes "045". An empty box stays empty.
        If Len(txtCampo.Text) > 0 Then txtCampo.Text = StrDup(3 - Len(txtCampo.Text), "0") & txtCampo.Text
    End Sub

    Private Sub mnuGpoPolCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGpoPolCom.Click
        ' The field is cleared before the dialog, so closing without a choice leaves txtGpo as it
        ' was and only returns focus to it.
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

    Private Sub txtImporte_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCms1.KeyPress, txtEmp.KeyPress
        Tecla_importe(e)
    End Sub

    Private Sub txtImporte_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCms1.LostFocus, txtEmp.LostFocus
        Dim txtCampo As TextBox = CType(sender, TextBox)
        ' Rewrites the value with four decimals, for example "12.5" becomes "12.5000". Anything
        ' CDec rejects, including an empty box, becomes "0.0000".
        Try : txtCampo.Text = Format(CDec(txtCampo.Text), "##0.0000") : Catch ex As Exception : txtCampo.Text = Format(0, "##0.0000") : End Try
    End Sub

    Protected Overrides Function Campo_inicial() As TextBox
        ' Points the inherited logic at the type box as the starting field, so the type is entered
        ' before the number.
        Return txtTipIns
    End Function

    Protected Overrides Function Clave() As String
        ' La clave del insumo es el tipo seguido del número, sin separador.
        Return txtTipIns.Text & MyBase.Clave()
    End Function

    Protected Overrides Sub Salir_Clave()
        ' Without a type the key would be just the number, so the lookup waits until a type is
        ' present.
        If Len(txtTipIns.Text) = 0 Then Exit Sub
        MyBase.Salir_Clave()
    End Sub

    Protected Overrides Function Consultar_Clave() As String
        ' This is cleared first so that a cancelled lookup ends in the early empty return.
        modClaveIns = ""
        ' Sin tipo capturado se pasan todos los tipos (4) a la consulta.
        If Len(txtTipIns.Text) = 0 Then modTip = 4 Else modTip = CInt(Val(txtTipIns.Text))
        Dim frmB As New frmOrd_ConsultaInsumos
        frmB.ShowDialog()
        ' On cancel, txtTipIns keeps whatever it already held.
        If modClaveIns = "" Then Return ""
        ' La consulta regresa la clave completa: el primer carácter es el tipo y el resto el número.
        txtTipIns.Text = Mid(modClaveIns, 1, 1)
        ' For example, "300125" sets the type to "3" and returns "00125".
        Return Mid(modClaveIns, 2)
    End Function

    Protected Overrides Sub Cargar_Datos(ByVal dar As SqlDataReader)
        ' The ordinals depend on the column order of OpeIns under SELECT * and are not
        ' consecutive: the table is 14, the group 3, the packaging factor 37. Reordering the table
        ' shifts every field.
        Cargar_Texto(txtDes, dar, 1)
        Cargar_Texto(txtUco, dar, 2)
        Cargar_Importe(txtCms1, dar, 4)
        Cargar_Texto(txtTabIva, dar, 14)
        Cargar_Texto(txtGpo, dar, 3)
        Cargar_Texto(txtSel, dar, 5)
        Cargar_Texto(txtUem, dar, 38)
        Cargar_Importe(txtEmp, dar, 37)
    End Sub

    Protected Overrides Sub Parametros_Datos(ByVal cmd As SqlCommand)
        ' This value is not trimmed; ValidaCampos has already limited it to "0", "1" or "3".
        cmd.Parameters.AddWithValue("@Tip", txtTipIns.Text)
        cmd.Parameters.AddWithValue("@Des", txtDes.Text.Trim)
        cmd.Parameters.AddWithValue("@Uco", txtUco.Text.Trim)
        ' Both amounts go through the same conversion, and text that CDec rejects is stored as 0
        ' rather than failing the save.
        Try : decValor = CDec(txtCms1.Text) : Catch ex As Exception : decValor = 0 : End Try
        cmd.Parameters.AddWithValue("@Pco", decValor)
        cmd.Parameters.AddWithValue("@Iva", txtTabIva.Text.Trim)
        cmd.Parameters.AddWithValue("@Gpo", txtGpo.Text.Trim)
        cmd.Parameters.AddWithValue("@Sel", txtSel.Text.Trim)
        cmd.Parameters.AddWithValue("@Uem", txtUem.Text.Trim)
        Try : decValor = CDec(txtEmp.Text) : Catch ex As Exception : decValor = 0 : End Try
        cmd.Parameters.AddWithValue("@Emp", decValor)
    End Sub

    Protected Overrides Function ValidaCampos() As Boolean
        ' Compares the text, not Val, so an empty type fails here. An empty type gets MsgErr(0);
        ' any other value gets the invalid-type message.
        Select Case txtTipIns.Text
            Case "0", "1", "3" : ErrorProv.SetError(txtTipIns, "")
            Case Else
                Beep()
                If Len(txtTipIns.Text) = 0 Then ErrorProv.SetError(txtTipIns, MsgErr(0)) Else ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido")
                txtTipIns.Focus()
                Return False
        End Select
        ' The inherited checks run only after the type has passed.
        If MyBase.ValidaCampos() = False Then Return False
        ' El grupo o la selección pudieron teclearse sin salir del campo: se rellenan como al salir de ellos.
        txtGpoSel_LostFocus(txtGpo, EventArgs.Empty) : txtGpoSel_LostFocus(txtSel, EventArgs.Empty)
        ' Uses the same default as leaving the field, so a blank table is saved as "1".
        If Len(txtTabIva.Text) = 0 Then txtTabIva.Text = "1"
        ' The table is looked up again because it may have been typed without leaving the field,
        ' and that would skip the check in LostFocus.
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

    ''' <summary>
    ''' Opens a connection just for this query and sets bolExisteIva to True only when a row with
    ''' the table key in txtTabIva is read. On an exception it shows the message and the flag stays
    ''' False, so both callers treat the table as missing.
    ''' </summary>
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
            ' The Finally block closes the reader and connection whether or not the query
            ' succeeded, so the next call can set the connection string and open again.
            cmdIva.Dispose()
            If darIva IsNot Nothing Then darIva.Close()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()
        End Try
    End Sub

    Protected Overrides Sub Inicializar_camposTxt()
        ' txtTipIns is outside txtClave and txtDatos, so this override clears it and its error
        ' itself before the inherited reset.
        txtTipIns.Text = "" : ErrorProv.SetError(txtTipIns, "")
        MyBase.Inicializar_camposTxt()
    End Sub
End Class
End Namespace
