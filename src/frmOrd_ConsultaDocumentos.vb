Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Lo que comparten las consultas de concursos, cotizaciones y presupuestos: arriba la rejilla
''' grdDoc con los documentos (strDoc), abajo grdCdx con los renglones del documento del renglón
''' actual (strCdx, con @aCve = su aCve) y su número en lblReg. Insertar o doble clic deja el aCve
''' elegido en modClave y cierra; al cerrar sin elegir queda "".
''' Cada consulta pone en su Sub New las consultas, el filtro, las columnas y los controles de arriba.
''' </summary>
Public MustInherit Class frmOrd_ConsultaDocumentos
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdDoc As System.Windows.Forms.DataGrid
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private components As System.ComponentModel.IContainer

    Protected Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Protected Function Columna(ByVal strMapeo As String, ByVal strTitulo As String, ByVal intAncho As Integer, Optional ByVal strFormato As String = "") As DataGridTextBoxColumnNoActiveCell
        Return New DataGridTextBoxColumnNoActiveCell(strMapeo, strTitulo, intAncho, strFormato)
    End Function

    ''' <summary>
    ''' Los controles de la consulta, sin sus columnas ni Me.Controls: cada consulta agrega los suyos
    ''' en su orden.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton("Insertar")
        Me.Label1 = New System.Windows.Forms.Label
        Me.grdDoc = New System.Windows.Forms.DataGrid
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.lblReg = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)

        Me.ToolStrip1.Items.Add(Me.InsertarToolStripButton)
        Me.Label1.Text = "Concurso"
        Me.Label1.Location = New System.Drawing.Point(8, 36)
        Me.Label1.Size = New System.Drawing.Size(56, 20)

        Dim tsDoc As New DataGridTableStyle
        tsDoc.MappingName = "tabDoc"
        tsDoc.ReadOnly = True
        tsDoc.RowHeadersVisible = False
        Me.grdDoc.TableStyles.Add(tsDoc)
        Me.grdDoc.ReadOnly = True
        Me.grdDoc.Location = New System.Drawing.Point(8, 60)
        Me.grdDoc.Size = New System.Drawing.Size(608, 180)

        Dim tsCdx As New DataGridTableStyle
        tsCdx.MappingName = "tblCdx"
        tsCdx.ReadOnly = True
        tsCdx.RowHeadersVisible = False
        Me.grdCdx.TableStyles.Add(tsCdx)
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Location = New System.Drawing.Point(8, 248)
        Me.grdCdx.Size = New System.Drawing.Size(608, 180)
        Me.lblReg.Location = New System.Drawing.Point(8, 434)
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")
        Me.ClientSize = New System.Drawing.Size(624, 456)
    End Sub

#Region " Declaración de variables "
    Protected cnnBDOpe As New SqlClient.SqlConnection
    Protected davDoc As New DataView
    Protected strDoc As String
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Friend davCdx As New DataView
    Protected strCdx As String
    Protected strClave As String
    Protected strFiltro As String
#End Region

#Region " Lo que cambia en cada consulta "
    ''' <summary>
    ''' El RowFilter de grdDoc con lo que hay en los controles de arriba.
    ''' </summary>
    Protected MustOverride Function Filtro_Docs() As String

    ''' <summary>
    ''' Lo que se lee al abrir, antes de ajustar la pantalla: la lista y su filtro.
    ''' </summary>
    Protected Overridable Sub Carga_Inicial()
        Exhibe_Docs()
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Lo que la consulta lee del documento strClave antes de sus renglones.
    ''' </summary>
    Protected Overridable Sub Leer_Encabezado()
    End Sub
#End Region

    ''' <summary>
    ''' Los que llaman no limpian modClave antes de abrir: se limpia aquí para que cerrar sin elegir
    ''' regrese "".
    ''' </summary>
    Private Sub frmOrd_ConsultaDocumentos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modClave = ""
        Carga_Inicial()
        Dim clase As New claseResizeForm
        clase.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdDoc
        clase.ResizeGrid()
        mGrd = grdCdx
        clase.ResizeGrid()
        Me.CenterToScreen()
        Dim clase21 As New claseLogoSierra
        clase21.clase_ExhibeLogo()
        Try
            Me.Icon = clase21.clase_icon
        Catch ex As Exception
        End Try
    End Sub

#Region " Procedimientos "
    Protected Sub Exhibe_Docs()
        Leer_Reporte(strDoc, "tabDoc", davDoc)
    End Sub

    Protected Sub Procesa_grid()
        Try
            davDoc.RowFilter = Filtro_Docs()
        Catch ex As Exception
        End Try
        grdDoc.DataSource = Vista_Rejilla(davDoc)
        Exhibe_Documento()
    End Sub

    ''' <summary>
    ''' Carga los renglones del documento del renglón actual (sin renglón actual, del primero).
    ''' </summary>
    Private Sub Exhibe_Documento()
        strClave = ""
        If davDoc.Count > 0 And grdDoc.CurrentRowIndex >= 0 And grdDoc.CurrentRowIndex < davDoc.Count Then
            strClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
        ElseIf davDoc.Count > 0 Then
            strClave = davDoc.Item(0).Item("aCve").ToString.Trim
        End If
        Leer_Encabezado()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpe)
            dapCdx.SelectCommand.Parameters.AddWithValue("@aCve", strClave)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            davCdx.AllowNew = False
            grdCdx.DataSource = davCdx
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Llena dav con lo que da strSql, para la lista o un reporte; con error dav queda como estaba
    ''' y regresa False.
    ''' </summary>
    Protected Function Leer_Reporte(ByVal strSql As String, ByVal strTabla As String, ByRef dav As DataView) As Boolean
        Dim dap As New SqlClient.SqlDataAdapter
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            dap.SelectCommand = New SqlCommand(strSql, cnnBDOpe)
            Dim das As New DataSet
            dap.Fill(das, strTabla)
            dav = das.Tables(strTabla).DefaultView
            dav.AllowNew = False
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            dap.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Function

    Private Sub Asigna_campos()
        If grdDoc.CurrentRowIndex >= 0 And grdDoc.CurrentRowIndex < davDoc.Count Then
            modClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
            Me.Close()
        End If
    End Sub
#End Region

#Region " Eventos "
    Private Sub grdDoc_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.CurrentCellChanged
        Exhibe_Documento()
    End Sub

    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
        Asigna_campos()
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Asigna_campos()
    End Sub
#End Region
End Class
End Namespace
