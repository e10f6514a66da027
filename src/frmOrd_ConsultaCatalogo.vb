Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Lo que comparten las diez consultas de catálogo (frmOrd_ConsultaInsumos, ...): rejilla grdCat
''' con la lista, filtros txtClave (por el principio) y txtNombre (en cualquier parte) al teclear,
''' Insertar, Enter o doble clic dejan la clave del renglón elegido en la global de cada consulta
''' (Deja_Clave) y cierran; al cerrar sin elegir queda "". Abierta desde el menú (modStaRep = 1)
''' Imprimir manda la lista filtrada a frmOrd_ImpReportes como reporte intRep.
''' Cada consulta pone en su Sub New su nombre, textos, columnas, consulta y los campos de abajo.
''' </summary>
Public MustInherit Class frmOrd_ConsultaCatalogo
    Inherits System.Windows.Forms.Form

    Protected Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtClave As System.Windows.Forms.TextBox
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents grdCat As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

#Region " Declaración de variables"
    Protected cnnBDOpe As New SqlClient.SqlConnection
    Dim dapCat As New SqlClient.SqlDataAdapter
    Dim dasCat As New DataSet
    Dim davCat As New DataView
    Protected strCat As String
    Dim strFilClave As String
    Dim strFilNombre As String
    Protected strFiltro As String
    ' Columna de la clave (la que se filtra por el principio y se inserta) y de la descripción.
    Protected strColClave As String
    Protected strColNombre As String
    ' Reporte de frmOrd_ImpReportes (modRep) y su nombre en la bitácora; 0: la consulta no se
    ' imprime (sin botón Imprimir ni modStrFiltro).
    Protected intRep As Integer
    Protected strReporte As String
#End Region

    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtClave = New System.Windows.Forms.TextBox
        Me.txtNombre = New System.Windows.Forms.TextBox
        Me.grdCat = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.lblReg = New System.Windows.Forms.Label
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip
        CType(Me.grdCat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertarToolStripButton, Me.ImprimirToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.InsertarToolStripButton.Name = "InsertarToolStripButton"
        Me.InsertarToolStripButton.Text = "&Insertar"
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        '
        'GroupBox2: filtros
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.Text = "Clave"
        Me.txtClave.Location = New System.Drawing.Point(8, 32)
        Me.txtClave.Name = "txtClave"
        Me.txtClave.Size = New System.Drawing.Size(88, 20)
        Me.txtClave.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtClave, "Búsqueda por clave")
        Me.Label2.Location = New System.Drawing.Point(104, 16)
        Me.Label2.Size = New System.Drawing.Size(200, 16)
        Me.Label2.Text = "Descripción"
        Me.txtNombre.Location = New System.Drawing.Point(104, 32)
        Me.txtNombre.MaxLength = 60
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(300, 20)
        Me.txtNombre.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Búsqueda por descripción")
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtClave)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtNombre)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 28)
        Me.GroupBox2.Size = New System.Drawing.Size(632, 60)
        Me.GroupBox2.TabStop = False
        '
        'grdCat (sus columnas las pone cada consulta)
        '
        Me.grdCat.CaptionVisible = False
        Me.grdCat.DataMember = ""
        Me.grdCat.Location = New System.Drawing.Point(8, 16)
        Me.grdCat.Name = "grdCat"
        Me.grdCat.ReadOnly = True
        Me.grdCat.Size = New System.Drawing.Size(616, 340)
        Me.grdCat.TabIndex = 2
        Me.grdCat.TableStyles.Add(Me.DataGridTableStyle1)
        Me.ToolTip1.SetToolTip(Me.grdCat, "Doble clic o Enter en el registro para insertar")
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCat
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.Blue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCat"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(8, 362)
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        Me.PicLogo.Location = New System.Drawing.Point(572, 360)
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.GroupBox1.Controls.Add(Me.grdCat)
        Me.GroupBox1.Controls.Add(Me.lblReg)
        Me.GroupBox1.Controls.Add(Me.PicLogo)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 92)
        Me.GroupBox1.Size = New System.Drawing.Size(632, 388)
        Me.GroupBox1.TabStop = False
        '
        'frmOrd_ConsultaCatalogo (Name y Text los pone cada consulta)
        '
        Me.ClientSize = New System.Drawing.Size(640, 486)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.grdCat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Protected Function Columna(ByVal strMapeo As String, ByVal strTitulo As String, ByVal intAncho As Integer, Optional ByVal strFormato As String = "") As DataGridTextBoxColumnNoActiveCell
        Return New DataGridTextBoxColumnNoActiveCell(strMapeo, strTitulo, intAncho, strFormato)
    End Function

#Region " Lo que cambia en cada consulta "
    ''' <summary>
    ''' Deja strClave en la global de la consulta (modClaveIns, modClaveAlm, ...).
    ''' </summary>
    Protected MustOverride Sub Deja_Clave(ByVal strClave As String)

    ''' <summary>
    ''' El SELECT de la lista sobre cnnBDOpe abierta: strCat tal cual, si la consulta no lo arma.
    ''' </summary>
    Protected Overridable Function Comando_Catalogo() As SqlClient.SqlCommand
        Return New SqlClient.SqlCommand(strCat, cnnBDOpe)
    End Function

    ''' <summary>
    ''' Renglones que la consulta agrega a la lista leída.
    ''' </summary>
    Protected Overridable Sub Completa_Catalogo(ByVal tabCat As DataTable)
    End Sub

    ''' <summary>
    ''' Lo que se imprime: la lista tal como está filtrada.
    ''' </summary>
    Protected Overridable Function Vista_Reporte() As DataView
        Return davCat
    End Function
#End Region

#Region " Procedimientos "
    Private Sub frmOrd_ConsultaCatalogo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Deja_Clave("")
        Exhibe_Catalogo()
        Procesa_grid()
        ' Sólo el catálogo del menú se imprime; la consulta sin reporte no lleva Imprimir.
        If intRep = 0 Then
            ToolStrip1.Items.Remove(ImprimirToolStripButton)
        ElseIf modStaRep <> 1 Then
            ImprimirToolStripButton.Enabled = False
        End If

        Dim clase As New claseResizeForm
        clase.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCat
        clase.ResizeGrid()

        Me.CenterToScreen()

        Dim clase21 As New claseLogoSierra
        clase21.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = clase21.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = clase21.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Llena davCat con lo que da Comando_Catalogo.
    ''' </summary>
    Private Sub Exhibe_Catalogo()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            dapCat.SelectCommand = Comando_Catalogo()
            dasCat = New DataSet
            dapCat.Fill(dasCat, "tabCat")
            Completa_Catalogo(dasCat.Tables("tabCat"))
            davCat = dasCat.Tables("tabCat").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCat.Dispose()
            dasCat.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub txtClave_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClave.TextChanged
        Procesa_grid()
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' La clave se busca por el principio ("10" da aAlm LIKE '10*') y la descripción (en la columna
    ''' strColNom), cuando se escribe, en cualquier parte.
    ''' </summary>
    Protected Function Filtro_Lista(ByVal strColNom As String) As String
        strFilClave = "(" & strColClave & " LIKE " & PreparaStr(Texto_Like(txtClave.Text) & "*") & ")"
        strFilNombre = "(" & strColNom & " LIKE " & PreparaStr("*" & Texto_Like(txtNombre.Text) & "*") & ")"
        Filtro_Lista = strFilClave
        If txtNombre.Text.Trim() <> "" Then
            Filtro_Lista = Filtro_Lista & " AND " & strFilNombre
        End If
    End Function

    ''' <summary>Filtra la lista; modStrFiltro lleva la misma expresión al reporte.</summary>
    Private Sub Procesa_grid()
        strFiltro = Filtro_Lista(strColNombre)
        davCat.RowFilter = strFiltro
        grdCat.DataSource = Vista_Rejilla(davCat)
        If intRep <> 0 Then
            modStrFiltro = strFiltro
        End If
        lblReg.Text = davCat.Count.ToString()
    End Sub

    Private Sub grdCat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCat.Click
        If grdCat.CurrentRowIndex <> -1 And davCat.Count > 0 Then
            grdCat.Select(grdCat.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCat_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCat.DoubleClick
        Insertar()
    End Sub

    ''' <summary>
    ''' Enter, en la rejilla o en los filtros, inserta el renglón actual.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then
            Insertar()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' CurrentRowIndex es una posición en la vista filtrada davCat.
    ''' </summary>
    Private Sub Insertar()
        If davCat.Count > 0 And grdCat.CurrentRowIndex <> -1 Then
            Deja_Clave(davCat.Item(grdCat.CurrentRowIndex).Item(strColClave).ToString().Trim())
            Me.Close()
        End If
    End Sub

    Protected Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, Chr(39), Chr(39) & Chr(39))
        Return (Chr(39) & strValor.Trim() & Chr(39))
    End Function
#End Region

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Insertar()
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        modFiltros = ""
        modRep = intRep
        modDataView = Vista_Reporte()
        Dim forma As New SelraRix.frmOrd_ImpReportes
        forma.ShowDialog()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        strActividad = "Reporte: " & strReporte
        Registra_seguridad()
    End Sub
End Class
End Namespace
