Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Lo que tienen en común las altas de catálogo (grupos, selecciones, agentes, ciudades, tablas de
''' iva, almacenes, proveedores e insumos): la barra Nuevo/Guardar/Consultar, el logo, la marca
''' "Modificación" y los mensajes del ErrorProvider. La clave (txtClave) sólo admite números; al salir
''' de ella se rellena con ceros a la izquierda hasta su largo ("5" queda "005" en una clave de 3) y
''' se busca: si existe se cargan sus datos (txtDatos) y Guardar la modifica; si no, Guardar la da de
''' alta, y cada grabación deja su entrada en la bitácora de seguridad. Enter o flecha abajo pasan al
''' campo siguiente y flecha arriba al anterior. Cada pantalla pone sus campos, su SQL (strCat,
''' strAlta, strModif, con la clave en @Clave), su consulta y sus reglas.
''' </summary>
Public MustInherit Class frmOrd_AltaCatalogo
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ConsultarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblModif As System.Windows.Forms.Label

    ''' <summary>El campo de la clave que se busca al salir de él.</summary>
    Protected WithEvents txtClave As System.Windows.Forms.TextBox
    ''' <summary>Los demás campos en su orden; el primero se exige y nombra el registro en la bitácora.</summary>
    Protected txtDatos() As System.Windows.Forms.TextBox
    ''' <summary>Lo que anota la bitácora antes de la clave: "Grupo", "Almacén"...</summary>
    Protected strNombre As String
    Protected strCat As String
    Protected strAlta As String
    Protected strModif As String
    Protected bolExiste As Boolean
    Protected MsgErr(10) As String

    Private cnnBDOpe As New SqlConnection
    Private cmdCat As New SqlCommand
    Private darCat As SqlDataReader
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private bolRevisando As Boolean

    Protected Sub New()
        Me.components = New System.ComponentModel.Container
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton("&Nuevo")
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton("&Guardar")
        Me.ConsultarToolStripButton = New System.Windows.Forms.ToolStripButton("&Consultar")
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.lblModif = New System.Windows.Forms.Label
        Me.ErrorProv.ContainerControl = Me
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ConsultarToolStripButton})
        Me.PicLogo.Location = New System.Drawing.Point(440, 30) : Me.PicLogo.Size = New System.Drawing.Size(64, 64)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblModif.Location = New System.Drawing.Point(330, 40) : Me.lblModif.AutoSize = True
        Me.lblModif.Text = "Modificación" : Me.lblModif.ForeColor = System.Drawing.Color.Red : Me.lblModif.Visible = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.PicLogo, Me.lblModif})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>Abre la consulta del catálogo y regresa la clave elegida ("" si no se eligió ninguna).</summary>
    Protected MustOverride Function Consultar_Clave() As String
    ''' <summary>Pasa a los campos el renglón leído con strCat.</summary>
    Protected MustOverride Sub Cargar_Datos(ByVal dar As SqlDataReader)
    ''' <summary>Los parámetros de strAlta y strModif, fuera de @Clave.</summary>
    Protected MustOverride Sub Parametros_Datos(ByVal cmd As SqlCommand)

    ''' <summary>Donde empieza la captura: la clave.</summary>
    Protected Overridable Function Campo_inicial() As System.Windows.Forms.TextBox
        Return txtClave
    End Function

    ''' <summary>La clave en pantalla, con ceros a la izquierda hasta su largo: con ella se lee y se graba.</summary>
    Protected Overridable Function Clave() As String
        Return txtClave.Text.PadLeft(txtClave.MaxLength, "0"c)
    End Function

    Private Sub frmOrd_AltaCatalogo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each txt As System.Windows.Forms.TextBox In txtDatos
            AddHandler txt.KeyDown, AddressOf Campo_KeyDown
            AddHandler txt.KeyPress, AddressOf Campo_KeyPress
        Next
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
        Campo_inicial().Focus()
    End Sub

    Private Sub txtClave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtClave.KeyPress
        Tecla_numero(e)
    End Sub

    ''' <summary>Enter o flecha abajo pasan al campo siguiente; flecha arriba, al anterior (del primero, a la clave).</summary>
    Private Sub Campo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClave.KeyDown
        Dim intI As Integer = Array.IndexOf(txtDatos, sender) ' -1 en la clave
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) And intI < txtDatos.Length - 1 Then txtDatos(intI + 1).Focus()
        If e.KeyCode = Keys.Up And intI = 0 Then txtClave.Focus()
        If e.KeyCode = Keys.Up And intI > 0 Then txtDatos(intI - 1).Focus()
    End Sub

    ''' <summary>Enter, Tab y Esc no se escriben en los campos.</summary>
    Private Sub Campo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    Private Sub txtClave_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClave.LostFocus
        ' El foco que pone una revisión de Guardar no busca la clave: lo tecleado se queda en pantalla.
        If bolRevisando = False Then Salir_Clave()
    End Sub

    Protected Overridable Sub Salir_Clave()
        If Len(txtClave.Text) = 0 Then Exit Sub
        If Len(txtClave.Text) < txtClave.MaxLength Then txtClave.Text = StrDup(txtClave.MaxLength - Len(txtClave.Text), "0") & txtClave.Text
        ErrorProv.SetError(txtClave, "")
        Leer_Clave()
        lblModif.Visible = bolExiste
    End Sub

    ''' <summary>Sólo números; Enter, Tab y Esc no se escriben.</summary>
    Protected Sub Tecla_numero(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>Números y punto decimal; Enter, Tab y Esc no se escriben.</summary>
    Protected Sub Tecla_importe(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_camposTxt()
        Campo_inicial().Focus()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        bolRevisando = True
        Dim bolValido As Boolean = ValidaCampos()
        bolRevisando = False
        If bolValido = False Then Exit Sub
        Grabar_Datos()
        Inicializar_camposTxt()
        Campo_inicial().Focus()
    End Sub

    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        Dim strElegida As String = Consultar_Clave()
        If strElegida = "" Then
            txtClave.Focus()
        Else
            txtClave.Text = strElegida
            Leer_Clave()
            lblModif.Visible = bolExiste
            txtDatos(0).Focus()
        End If
    End Sub

    Protected Overridable Sub Leer_Clave()
        Try
            bolExiste = False
            For Each txt As System.Windows.Forms.TextBox In txtDatos
                txt.Text = ""
            Next
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdCat = New SqlCommand(strCat, cnnBDOpe)
            cmdCat.Parameters.AddWithValue("@Clave", Clave())
            darCat = cmdCat.ExecuteReader()
            If darCat.HasRows Then
                If darCat.Read Then
                    Cargar_Datos(darCat)
                    bolExiste = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCat.Dispose()
            If darCat IsNot Nothing Then darCat.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>Pone en el campo el texto de la columna; si no se puede leer, el campo queda vacío.</summary>
    Protected Sub Cargar_Texto(ByVal txt As System.Windows.Forms.TextBox, ByVal dar As SqlDataReader, ByVal intCol As Integer)
        Try
            txt.Text = dar.GetString(intCol).Trim
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Pone en el campo el importe de la columna con cuatro decimales; si no se puede leer, queda vacío.</summary>
    Protected Sub Cargar_Importe(ByVal txt As System.Windows.Forms.TextBox, ByVal dar As SqlDataReader, ByVal intCol As Integer)
        Try
            txt.Text = Format(dar.GetDecimal(intCol), "##0.0000")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Grabar_Datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' La clave pudo teclearse sin salir de su campo: se ve si existe la que está en pantalla.
            cmdCat = New SqlCommand(strCat, cnnBDOpe)
            cmdCat.Parameters.AddWithValue("@Clave", Clave())
            bolExiste = cmdCat.ExecuteScalar() IsNot Nothing
            If bolExiste = True Then
                strDatos = strModif
            Else
                strDatos = strAlta
            End If
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Clave", Clave())
            Parametros_Datos(cmdDatos)
            cmdDatos.ExecuteNonQuery()
            If bolExiste = True Then
                strTipo = "M"
                strActividad = "Modificación: " & strNombre & " " & Clave() & " " & txtDatos(0).Text.Trim
            Else
                strTipo = "A"
                strActividad = "Alta: " & strNombre & " " & Clave() & " " & txtDatos(0).Text.Trim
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

    ''' <summary>La clave y el primer campo son obligatorios.</summary>
    Protected Overridable Function ValidaCampos() As Boolean
        Return Campo_requerido(txtClave) AndAlso Campo_requerido(txtDatos(0))
    End Function

    ''' <summary>Vacío: se marca con MsgErr(0) y recibe el foco; si no, se le quita la marca.</summary>
    Protected Function Campo_requerido(ByVal txt As System.Windows.Forms.TextBox) As Boolean
        If Len(txt.Text.Trim) = 0 Then
            Beep()
            ErrorProv.SetError(txt, MsgErr(0))
            txt.Focus()
            Return False
        End If
        ErrorProv.SetError(txt, "")
        Return True
    End Function

    Protected Overridable Sub Inicializar_camposTxt()
        txtClave.Text = "" : ErrorProv.SetError(txtClave, "")
        For Each txt As System.Windows.Forms.TextBox In txtDatos
            txt.Text = "" : ErrorProv.SetError(txt, "")
        Next
        bolExiste = False
        lblModif.Visible = False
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
