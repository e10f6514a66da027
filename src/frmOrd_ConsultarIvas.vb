Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Consulta de tablas de iva (OpeIva). Insertar, Enter o doble clic dejan en modClaveIva la clave
''' de la tabla elegida (1 carácter) y cierran; al cerrar sin elegir queda "". Abierta desde el
''' menú (modStaRep = 1) es el catálogo: Imprimir manda la lista filtrada a frmOrd_ImpReportes
''' como reporte 5.
''' </summary>
Public Class frmOrd_ConsultarIvas
    Inherits System.Windows.Forms.Form

    Public Sub New()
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
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim dapCat As New SqlClient.SqlDataAdapter
    Dim dasCat As New DataSet
    Dim davCat As New DataView
    Dim strCat As String
    Dim strFilClave As String
    Dim strFilNombre As String
    Dim strFiltro As String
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
        Me.InsertarToolStripButton.ToolTipText = "Insertar la tabla de iva seleccionada"
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir el catálogo de tablas de iva"
        '
        'GroupBox2: filtros
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.Text = "Clave"
        Me.txtClave.Location = New System.Drawing.Point(8, 32)
        Me.txtClave.MaxLength = 1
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
        'grdCat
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
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() { _
            Columna("aIva", "Tabla", 60), Columna("aPor", "Porcentaje", 100, "#,##0.00"), _
            Columna("aDes", "Descripción", 430)})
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
        'frmOrd_ConsultarIvas
        '
        Me.ClientSize = New System.Drawing.Size(640, 486)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrd_ConsultarIvas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - Consultar Tablas de Iva"
        CType(Me.grdCat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Function Columna(ByVal strMapeo As String, ByVal strTitulo As String, ByVal intAncho As Integer, Optional ByVal strFormato As String = "") As DataGridTextBoxColumnNoActiveCell
        Dim col As New DataGridTextBoxColumnNoActiveCell
        col.MappingName = strMapeo
        col.HeaderText = strTitulo
        col.Width = intAncho
        col.NullText = ""
        col.ReadOnly = True
        If strFormato <> "" Then
            col.Format = strFormato
            col.Alignment = HorizontalAlignment.Right
        End If
        Return col
    End Function

#Region " Procedimientos "
    Private Sub frmOrd_ConsultarIvas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modClaveIva = ""
        Exhibe_Catalogo()
        Procesa_grid()
        ' Sólo el catálogo del menú se imprime.
        If modStaRep <> 1 Then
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
    ''' Llena davCat con todas las tablas de OpeIva.
    ''' </summary>
    Private Sub Exhibe_Catalogo()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCat = "SELECT OpeIva_Clave AS aIva, OpeIva_Por AS aPor, OpeIva_Desc AS aDes FROM OpeIva ORDER BY OpeIva_Clave"
            dapCat.SelectCommand = New SqlClient.SqlCommand(strCat, cnnBDOpe)
            dasCat = New DataSet
            dapCat.Fill(dasCat, "tabCat")
            davCat = dasCat.Tables("tabCat").DefaultView
            grdCat.DataSource = davCat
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
    ''' La clave se busca por el principio ("10" da aIva LIKE '10*') y la descripción, cuando se
    ''' escribe, en cualquier parte; modStrFiltro lleva la misma expresión al reporte.
    ''' </summary>
    Private Sub Procesa_grid()
        strFilClave = "(aIva LIKE " & PreparaStr(txtClave.Text & "*") & ")"
        strFilNombre = "(aDes LIKE " & PreparaStr("*" & txtNombre.Text & "*") & ")"
        strFiltro = strFilClave
        If txtNombre.Text.Trim() <> "" Then
            strFiltro = strFiltro & " AND " & strFilNombre
        End If
        davCat.RowFilter = strFiltro
        modStrFiltro = strFiltro
        lblReg.Text = davCat.Count.ToString()
    End Sub

    Private Sub grdCat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCat.Click
        If grdCat.CurrentRowIndex <> -1 Then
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
            modClaveIva = davCat.Item(grdCat.CurrentRowIndex).Item("aIva").ToString().Trim()
            Me.Close()
        End If
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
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

    ''' <summary>
    ''' Imprime la lista tal como está filtrada (reporte 5, catálogo de tablas de iva).
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        modFiltros = ""
        modRep = 5
        modDataView = davCat
        Dim forma As New SelraRix.frmOrd_ImpReportes
        forma.ShowDialog()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        strActividad = "Reporte: Catálogo de tablas de iva"
        Registra_seguridad()
    End Sub
End Class
End Namespace
