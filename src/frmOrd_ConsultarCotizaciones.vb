Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Consulta de cotizaciones de proveedores. Arriba las cotizaciones (OpeCot) con el nombre del
''' proveedor, abajo sus renglones (vwMct). Insertar o doble clic deja la clave de la cotización
''' (proveedor 5 + año 4 + concurso 6) en modClave. Imprimir da el reporte 14, todas las
''' cotizaciones (vwMct ordenada por aCon), como lo imprime la captura de cotizaciones.
''' </summary>
Public Class frmOrd_ConsultarCotizaciones
    Inherits System.Windows.Forms.Form

#Region " Controles "
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtConc As System.Windows.Forms.TextBox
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
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton("Imprimir todas")
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtConc = New System.Windows.Forms.TextBox
        Me.grdDoc = New System.Windows.Forms.DataGrid
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.lblReg = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)

        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertarToolStripButton, Me.ImprimirToolStripButton})
        Me.Label1.Text = "Concurso"
        Me.Label1.Location = New System.Drawing.Point(8, 36)
        Me.Label1.Size = New System.Drawing.Size(56, 20)
        Me.txtConc.Location = New System.Drawing.Point(64, 34)
        Me.txtConc.Size = New System.Drawing.Size(64, 20)
        Me.txtConc.MaxLength = 6
        Me.ToolTip1.SetToolTip(Me.txtConc, "Número de concurso")

        Dim tsDoc As New DataGridTableStyle
        tsDoc.MappingName = "tabDoc"
        tsDoc.ReadOnly = True
        tsDoc.RowHeadersVisible = False
        tsDoc.GridColumnStyles.AddRange(New DataGridColumnStyle() {Columna("aConc", "Concurso", 70), Columna("aPrv", "Proveedor", 60), Columna("aNom", "Nombre", 250), Columna("aCot", "Cotización", 80), Columna("aFco", "Fecha", 80, "d"), Columna("aCnf", "Conf.", 40)})
        Me.grdDoc.TableStyles.Add(tsDoc)
        Me.grdDoc.ReadOnly = True
        Me.grdDoc.CaptionText = "Cotizaciones"
        Me.grdDoc.Location = New System.Drawing.Point(8, 60)
        Me.grdDoc.Size = New System.Drawing.Size(608, 180)

        Dim tsCdx As New DataGridTableStyle
        tsCdx.MappingName = "tblCdx"
        tsCdx.ReadOnly = True
        tsCdx.RowHeadersVisible = False
        tsCdx.GridColumnStyles.AddRange(New DataGridColumnStyle() {Columna("aIns", "Insumo", 60), Columna("aDes", "Descripción", 230), Columna("aCan", "Cantidad", 80, "#,##0.00"), Columna("aUco", "Unidad", 50), Columna("aUni", "Unitario", 80, "#,##0.0000"), Columna("aExt", "Importe", 90, "#,##0.00")})
        Me.grdCdx.TableStyles.Add(tsCdx)
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.CaptionText = "Renglones de la cotización"
        Me.grdCdx.Location = New System.Drawing.Point(8, 248)
        Me.grdCdx.Size = New System.Drawing.Size(608, 180)
        Me.lblReg.Location = New System.Drawing.Point(8, 434)
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")

        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.Label1, Me.txtConc, Me.grdDoc, Me.grdCdx, Me.lblReg})
        Me.ClientSize = New System.Drawing.Size(624, 456)
        Me.Name = "frmOrd_ConsultarCotizaciones"
        Me.Text = "Sistema Ordenes de Compra - Consultar Cotizaciones"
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
    Dim dapConCdx As New SqlClient.SqlDataAdapter
    Dim dasConCdx As New DataSet
    Dim davConCdx As New DataView
    Dim strClave As String
#End Region

    Private Sub frmOrd_ConsultarCotizaciones_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
            strDoc = "SELECT OpeCot.OpeCot_CveCot AS aCve, OpeCot.OpeCot_Conc AS aConc, OpeCot.OpeCot_Prv AS aPrv, OpePrv.OpePrv_Nom AS aNom, OpeCot.OpeCot_Cot AS aCot, OpeCot.OpeCot_FecCot AS aFco, OpeCot.OpeCot_Conf AS aCnf FROM OpeCot LEFT OUTER JOIN OpePrv ON OpeCot.OpeCot_Prv = OpePrv.OpePrv_Cve ORDER BY OpeCot.OpeCot_Conc, OpeCot.OpeCot_Prv"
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
    ''' El número de concurso filtra por prefijo.
    ''' </summary>
    Private Sub Procesa_grid()
        Try
            If txtConc.Text.Trim = "" Then
                davDoc.RowFilter = ""
            Else
                davDoc.RowFilter = "aConc LIKE '" & Replace(txtConc.Text.Trim, "'", "''") & "*'"
            End If
        Catch ex As Exception
        End Try
        Exhibe_Cotizacion()
    End Sub

    Private Sub Exhibe_Cotizacion()
        strClave = ""
        If davDoc.Count > 0 And grdDoc.CurrentRowIndex >= 0 And grdDoc.CurrentRowIndex < davDoc.Count Then
            strClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
        ElseIf davDoc.Count > 0 Then
            strClave = davDoc.Item(0).Item("aCve").ToString.Trim
        End If
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMct WHERE aCve = @aCve ORDER BY aCon"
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

    Private Sub Cargar_Cardex()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            dapConCdx.SelectCommand = New SqlCommand("SELECT * FROM vwMct ORDER BY aCon", cnnBDOpe)
            dasConCdx = New DataSet
            dapConCdx.Fill(dasConCdx, "tblConCdx")
            davConCdx = dasConCdx.Tables("tblConCdx").DefaultView
            davConCdx.AllowNew = False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapConCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Asigna_campos()
        If grdDoc.CurrentRowIndex >= 0 And grdDoc.CurrentRowIndex < davDoc.Count Then
            modClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
            Me.Close()
        End If
    End Sub
#End Region

#Region " Eventos "
    Private Sub txtConc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConc.TextChanged
        Procesa_grid()
    End Sub

    Private Sub grdDoc_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.CurrentCellChanged
        Exhibe_Cotizacion()
    End Sub

    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
        Asigna_campos()
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Asigna_campos()
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        modFecha = "Concursos del año " & modAno
        modRep = 14
        Cargar_Cardex()
        modDataView = davConCdx
        Dim formReportes As New frmOrd_ImpReportes
        formReportes.ShowDialog()
        formReportes.Dispose()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        strActividad = "Reporte: Todas las cotizaciones. "
        Registra_seguridad()
    End Sub
#End Region
End Class
End Namespace
