Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Consulta de presupuestos (pedidos) del BDOpe local. Arriba los presupuestos de vwPre, abajo sus
''' renglones (vwMpr). Insertar o doble clic deja la clave del presupuesto (OpePre_Cve, año 4 +
''' folio 6) en modClave y cierra; la orden de compra la carga después. Con modAut = 1 (así la
''' abre la orden de compra) sólo lista los autorizados pendientes (aSfa "1", aSta "0"), los mismos
''' que cuenta la orden de compra en lblPrePen.
''' </summary>
Public Class frmOrd_ConsultarPresupuestos
    Inherits System.Windows.Forms.Form

#Region " Controles "
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFactura As System.Windows.Forms.TextBox
    Friend WithEvents grdDoc As System.Windows.Forms.DataGrid
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private components As System.ComponentModel.IContainer

    Public Sub New()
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

    Private Function Columna(ByVal strMapeo As String, ByVal strTitulo As String, ByVal intAncho As Integer, Optional ByVal strFormato As String = "") As DataGridTextBoxColumn
        Dim col As New DataGridTextBoxColumn
        col.MappingName = strMapeo
        col.HeaderText = strTitulo
        col.Width = intAncho
        col.Format = strFormato
        Return col
    End Function

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton("Insertar")
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFactura = New System.Windows.Forms.TextBox
        Me.grdDoc = New System.Windows.Forms.DataGrid
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.lblReg = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)

        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertarToolStripButton})
        Me.Label1.Text = "Presupuesto"
        Me.Label1.Location = New System.Drawing.Point(8, 36)
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.txtFactura.Location = New System.Drawing.Point(80, 34)
        Me.txtFactura.Size = New System.Drawing.Size(64, 20)
        Me.txtFactura.MaxLength = 6
        Me.ToolTip1.SetToolTip(Me.txtFactura, "Número de presupuesto")

        Dim tsDoc As New DataGridTableStyle
        tsDoc.MappingName = "tabDoc"
        tsDoc.ReadOnly = True
        tsDoc.RowHeadersVisible = False
        tsDoc.GridColumnStyles.AddRange(New DataGridColumnStyle() {Columna("aFac", "Presupuesto", 80), Columna("aFec", "Fecha", 80, "d"), Columna("aNum", "Cliente", 60)})
        Me.grdDoc.TableStyles.Add(tsDoc)
        Me.grdDoc.ReadOnly = True
        Me.grdDoc.CaptionText = "Presupuestos"
        Me.grdDoc.Location = New System.Drawing.Point(8, 60)
        Me.grdDoc.Size = New System.Drawing.Size(608, 180)

        Dim tsCdx As New DataGridTableStyle
        tsCdx.MappingName = "tblCdx"
        tsCdx.ReadOnly = True
        tsCdx.RowHeadersVisible = False
        tsCdx.GridColumnStyles.AddRange(New DataGridColumnStyle() {Columna("aIns", "Insumo", 60), Columna("aDes", "Descripción", 230), Columna("aCan", "Cantidad", 80, "#,##0.00"), Columna("aSur", "Surtido", 80, "#,##0.00"), Columna("aUni", "Unitario", 80, "#,##0.0000"), Columna("aExt", "Importe", 90, "#,##0.00")})
        Me.grdCdx.TableStyles.Add(tsCdx)
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.CaptionText = "Renglones del presupuesto"
        Me.grdCdx.Location = New System.Drawing.Point(8, 248)
        Me.grdCdx.Size = New System.Drawing.Size(608, 180)
        Me.lblReg.Location = New System.Drawing.Point(8, 434)
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")

        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.Label1, Me.txtFactura, Me.grdDoc, Me.grdCdx, Me.lblReg})
        Me.ClientSize = New System.Drawing.Size(624, 456)
        Me.Name = "frmOrd_ConsultarPresupuestos"
        Me.Text = "Sistema Ordenes de Compra - Consultar Presupuestos"
    End Sub
#End Region

#Region " Declaración de variables "
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim davDoc As New DataView
    Dim strDoc As String
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim strCdx As String
    Dim strClave As String
    Dim strFiltro As String
#End Region

    Private Sub frmOrd_ConsultarPresupuestos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modClave = ""
        Exhibe_Docs()
        Procesa_grid()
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
    Private Sub Exhibe_Docs()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strDoc = "SELECT * FROM vwPre ORDER BY aCve"
            dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpe)
            dasDoc = New DataSet
            dapDoc.Fill(dasDoc, "tabDoc")
            davDoc = dasDoc.Tables("tabDoc").DefaultView
            davDoc.AllowNew = False
            grdDoc.DataSource = davDoc
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDoc.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' El número de presupuesto filtra por prefijo de aFac.
    ''' </summary>
    Private Sub Procesa_grid()
        strFiltro = ""
        If modAut = 1 Then
            strFiltro = "(aSfa = '1' AND aSta = '0')"
        End If
        If txtFactura.Text.Trim <> "" Then
            If strFiltro <> "" Then strFiltro = strFiltro & " AND "
            strFiltro = strFiltro & "(aFac LIKE '" & Replace(txtFactura.Text.Trim, "'", "''") & "*')"
        End If
        Try
            davDoc.RowFilter = strFiltro
        Catch ex As Exception
        End Try
        Exhibe_Presupuesto()
    End Sub

    Private Sub Exhibe_Presupuesto()
        strClave = ""
        If davDoc.Count > 0 And grdDoc.CurrentRowIndex >= 0 And grdDoc.CurrentRowIndex < davDoc.Count Then
            strClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
        ElseIf davDoc.Count > 0 Then
            strClave = davDoc.Item(0).Item("aCve").ToString.Trim
        End If
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMpr WHERE aCve = @aCve ORDER BY aCon"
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

    Private Sub Asigna_campos()
        If grdDoc.CurrentRowIndex >= 0 And grdDoc.CurrentRowIndex < davDoc.Count Then
            modClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
            Me.Close()
        End If
    End Sub
#End Region

#Region " Eventos "
    Private Sub txtFactura_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged
        Procesa_grid()
    End Sub

    Private Sub grdDoc_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.CurrentCellChanged
        Exhibe_Presupuesto()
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
