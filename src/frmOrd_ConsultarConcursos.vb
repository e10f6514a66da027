Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Consulta de concursos. La lista de arriba son los concursos de vwCon, la de abajo los insumos
''' (vwMco) del concurso elegido. Insertar o doble clic regresa la clave del concurso (año 4 +
''' folio 6) en modClave; "" = no se eligió ninguno. Abierta desde el menú de reportes
''' (modStaRep = 1) imprime con modRep: 10 los insumos del concurso elegido, 18 el análisis de los
''' concursos del rango de fechas.
''' </summary>
Public Class frmOrd_ConsultarConcursos
    Inherits System.Windows.Forms.Form

#Region " Controles "
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFactura As System.Windows.Forms.TextBox
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkZro As System.Windows.Forms.CheckBox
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
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton("Imprimir")
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFactura = New System.Windows.Forms.TextBox
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.chkZro = New System.Windows.Forms.CheckBox
        Me.grdDoc = New System.Windows.Forms.DataGrid
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.lblReg = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)

        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertarToolStripButton, Me.ImprimirToolStripButton})
        Me.Label1.Text = "Concurso"
        Me.Label1.Location = New System.Drawing.Point(8, 36)
        Me.Label1.Size = New System.Drawing.Size(56, 20)
        Me.txtFactura.Location = New System.Drawing.Point(64, 34)
        Me.txtFactura.Size = New System.Drawing.Size(64, 20)
        Me.txtFactura.MaxLength = 6
        Me.ToolTip1.SetToolTip(Me.txtFactura, "Número de concurso")
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaIni.Location = New System.Drawing.Point(144, 34)
        Me.dtpFechaIni.Size = New System.Drawing.Size(96, 20)
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaFin.Location = New System.Drawing.Point(248, 34)
        Me.dtpFechaFin.Size = New System.Drawing.Size(96, 20)
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.chkZro.Text = "Sin concursos en cero"
        Me.chkZro.Location = New System.Drawing.Point(360, 34)
        Me.chkZro.Size = New System.Drawing.Size(160, 20)

        Dim tsDoc As New DataGridTableStyle
        tsDoc.MappingName = "tabDoc"
        tsDoc.ReadOnly = True
        tsDoc.RowHeadersVisible = False
        tsDoc.GridColumnStyles.AddRange(New DataGridColumnStyle() {Columna("aFol", "Concurso", 70), Columna("aFec", "Fecha", 80, "d"), Columna("aIva", "Iva", 90, "#,##0.00"), Columna("aOpt", "Cotizado", 100, "#,##0.00"), Columna("aAct", "Actual", 100, "#,##0.00"), Columna("aPor", "Porc.", 60, "##0.00")})
        Me.grdDoc.TableStyles.Add(tsDoc)
        Me.grdDoc.ReadOnly = True
        Me.grdDoc.CaptionText = "Concursos"
        Me.grdDoc.Location = New System.Drawing.Point(8, 60)
        Me.grdDoc.Size = New System.Drawing.Size(608, 180)

        Dim tsCdx As New DataGridTableStyle
        tsCdx.MappingName = "tblCdx"
        tsCdx.ReadOnly = True
        tsCdx.RowHeadersVisible = False
        tsCdx.GridColumnStyles.AddRange(New DataGridColumnStyle() {Columna("aIns", "Insumo", 60), Columna("aDes", "Descripción", 230), Columna("aCan", "Cantidad", 80, "#,##0.00"), Columna("aUco", "Unidad", 50), Columna("aUni", "Unitario", 80, "#,##0.0000"), Columna("aExt", "Importe", 90, "#,##0.00")})
        Me.grdCdx.TableStyles.Add(tsCdx)
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.CaptionText = "Insumos del concurso"
        Me.grdCdx.Location = New System.Drawing.Point(8, 248)
        Me.grdCdx.Size = New System.Drawing.Size(608, 180)
        Me.lblReg.Location = New System.Drawing.Point(8, 434)
        Me.lblReg.Size = New System.Drawing.Size(48, 16)
        Me.ToolTip1.SetToolTip(Me.lblReg, "Número de registros")

        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.Label1, Me.txtFactura, Me.dtpFechaIni, Me.dtpFechaFin, Me.chkZro, Me.grdDoc, Me.grdCdx, Me.lblReg})
        Me.ClientSize = New System.Drawing.Size(624, 456)
        Me.Name = "frmOrd_ConsultarConcursos"
        Me.Text = "Sistema Ordenes de Compra - Consultar Concursos"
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
    Friend davCdx As New DataView
    Dim strCdx As String
    Dim dapCoc As New SqlClient.SqlDataAdapter
    Dim dasCoc As New DataSet
    Dim davCoc As New DataView
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim darDoc As SqlClient.SqlDataReader
    Dim strClave As String
    Dim strMon As String
    Dim decTotIva As Decimal
    Dim strFiltro As String
    Dim bolCargando As Boolean
#End Region

    ''' <summary>
    ''' Los que llaman no limpian modClave antes de abrir: se limpia aquí para que cerrar sin elegir
    ''' regrese "".
    ''' </summary>
    Private Sub frmOrd_ConsultarConcursos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modClave = ""
        bolCargando = True
        Limite_Fechas()
        Exhibe_Docs()
        bolCargando = False
        Procesa_grid()
        ImprimirToolStripButton.Enabled = (modStaRep = 1)
        chkZro.Visible = (modRep = 18)
        Select Case modRep
            Case 18
                Me.Text = "Sistema Ordenes de Compra - Analisis de Concursos"
            Case 10
                If modStaRep = 1 Then Me.Text = "Sistema Ordenes de Compra - Insumos en Concurso"
        End Select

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
    ''' <summary>
    ''' Los selectores quedan entre la primera y la última fecha de OpeCon; sin concursos, hoy.
    ''' </summary>
    Private Sub Limite_Fechas()
        Dim datFecha1, datFecha2 As Date
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDoc = New SqlCommand("SELECT MIN(OpeCon_Fec) FROM OpeCon", cnnBDOpe)
            Try
                datFecha1 = CDate(cmdDoc.ExecuteScalar())
            Catch ex As Exception
                datFecha1 = Today
            End Try
            cmdDoc = New SqlCommand("SELECT MAX(OpeCon_Fec) FROM OpeCon", cnnBDOpe)
            Try
                datFecha2 = CDate(cmdDoc.ExecuteScalar())
            Catch ex As Exception
                datFecha2 = Today
            End Try
            dtpFechaIni.Value = datFecha1.Date
            dtpFechaFin.Value = datFecha2.Date
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDoc.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_Docs()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strDoc = "SELECT * FROM vwCon ORDER BY aCve"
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
    ''' Filtro por rango de fechas (días completos); con modRep 18 y chkZro marcado deja fuera los
    ''' concursos sin cotización óptima (aOpt = 0).
    ''' </summary>
    Private Function Filtro_Fechas() As String
        Filtro_Fechas = "(aFec >= #" & Format(dtpFechaIni.Value.Date, "MM/dd/yyyy") & "# AND aFec < #" & Format(dtpFechaFin.Value.Date.AddDays(1), "MM/dd/yyyy") & "#)"
    End Function

    Private Sub Procesa_grid()
        If bolCargando Then Exit Sub
        strFiltro = Filtro_Fechas()
        If txtFactura.Text.Trim <> "" Then
            strFiltro = strFiltro & " AND (aFol LIKE '" & Replace(txtFactura.Text.Trim, "'", "''") & "*')"
        End If
        Try
            davDoc.RowFilter = strFiltro
        Catch ex As Exception
        End Try
        modStrFiltro = strFiltro
        Exhibe_Concurso()
    End Sub

    ''' <summary>
    ''' Carga el encabezado (moneda, iva) y los insumos del concurso del renglón actual.
    ''' </summary>
    Private Sub Exhibe_Concurso()
        strClave = ""
        If davDoc.Count > 0 And grdDoc.CurrentRowIndex >= 0 And grdDoc.CurrentRowIndex < davDoc.Count Then
            strClave = davDoc.Item(grdDoc.CurrentRowIndex).Item("aCve").ToString.Trim
        ElseIf davDoc.Count > 0 Then
            strClave = davDoc.Item(0).Item("aCve").ToString.Trim
        End If
        Leer_Concurso()
        Leer_Cdx()
    End Sub

    Private Sub Leer_Concurso()
        strMon = "0"
        decTotIva = 0
        If strClave = "" Then Exit Sub
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDoc = New SqlCommand("SELECT * FROM OpeCon WHERE OpeCon_Cve = @Cve", cnnBDOpe)
            cmdDoc.Parameters.AddWithValue("@Cve", strClave)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.Read Then
                Try
                    decTotIva = darDoc.GetDecimal(5)
                Catch ex As Exception
                    decTotIva = 0
                End Try
                Try
                    strMon = darDoc.GetString(6)
                Catch ex As Exception
                    strMon = "0"
                End Try
            End If
            darDoc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Leer_Cdx()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMco WHERE aCve = @aCve ORDER BY aCon"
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
    ''' Todos los concursos ordenados por aCon, con el filtro de fechas de la pantalla.
    ''' </summary>
    Private Sub Leer_Concursos_Reporte()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            dapCoc.SelectCommand = New SqlCommand("SELECT * FROM vwCon ORDER BY aCon", cnnBDOpe)
            dasCoc = New DataSet
            dapCoc.Fill(dasCoc, "tabCoc")
            davCoc = dasCoc.Tables("tabCoc").DefaultView
            davCoc.AllowNew = False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCoc.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        strFiltro = Filtro_Fechas()
        If chkZro.Checked Then strFiltro = strFiltro & " AND (aOpt <> 0)"
        davCoc.RowFilter = strFiltro
        modStrFiltro = strFiltro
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

    Private Sub dtpFecha_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged, dtpFechaFin.ValueChanged
        Procesa_grid()
    End Sub

    Private Sub grdDoc_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.CurrentCellChanged
        Exhibe_Concurso()
    End Sub

    Private Sub grdDoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDoc.DoubleClick
        Asigna_campos()
    End Sub

    Private Sub InsertarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertarToolStripButton.Click
        Asigna_campos()
    End Sub

    ''' <summary>
    ''' 10: los renglones de vwMco del concurso elegido; 18: vwCon de todos los concursos del rango.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        If strMon = "0" Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If
        modDecIva = decTotIva
        modStaRei = "R"
        modClavePol = ""
        modFiltros = "Del " & dtpFechaIni.Value.ToShortDateString & " a " & dtpFechaFin.Value.ToShortDateString
        Select Case modRep
            Case 18
                Leer_Concursos_Reporte()
                modDataView = davCoc
                strActividad = "Reporte: Analisis de concursos. " & modFiltros
            Case Else
                modRep = 10
                modDataView = davCdx
                strActividad = "Reporte: Concurso   " & Mid(strClave, 5, 6)
        End Select
        Dim forma As New frmOrd_ImpReportes
        forma.ShowDialog()
        forma.Dispose()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        Registra_seguridad()
    End Sub
#End Region
End Class
End Namespace
