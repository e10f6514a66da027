Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Consulta de concursos. La lista de arriba son los concursos de vwCon, la de abajo los insumos
''' (vwMco) del concurso elegido. Insertar o doble clic regresa la clave del concurso (año 4 +
''' folio 6) en modClave; "" = no se eligió ninguno. Abierta desde el menú de reportes
''' (modStaRep = 1) imprime con modRep: 10 los insumos del concurso elegido, 18 el análisis de los
''' concursos del rango de fechas.
Public Class frmOrd_ConsultarConcursos
    Inherits frmOrd_ConsultaDocumentos

#Region " Controles "
    ''' <summary>
    ''' Enabled only when the form was opened from the reports menu (modStaRep = 1); see
    ''' Carga_Inicial.
    ''' </summary>
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtFactura As System.Windows.Forms.TextBox
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Shown only for report 18. It changes only the report's row filter in Leer_Concursos_Reporte,
    ''' never the on-screen list, and checking it does not re-filter the grid.
    ''' </summary>
    Friend WithEvents chkZro As System.Windows.Forms.CheckBox

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        strDoc = "SELECT * FROM vwCon ORDER BY aCve"
        strCdx = "SELECT * FROM vwMco WHERE aCve = @aCve ORDER BY aCon"
    End Sub

    Private Sub InitializeComponent()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton("Imprimir")
        Me.txtFactura = New System.Windows.Forms.TextBox
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.chkZro = New System.Windows.Forms.CheckBox

        Me.ToolStrip1.Items.Add(Me.ImprimirToolStripButton)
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

        Me.grdDoc.TableStyles(0).GridColumnStyles.AddRange(New DataGridColumnStyle() {Columna("aFol", "Concurso", 70), Columna("aFec", "Fecha", 80, "d"), Columna("aIva", "Iva", 90, "#,##0.00"), Columna("aOpt", "Cotizado", 100, "#,##0.00"), Columna("aAct", "Actual", 100, "#,##0.00"), Columna("aPor", "Porc.", 60, "##0.00")})
        Me.grdDoc.CaptionText = "Concursos"
        Me.grdCdx.TableStyles(0).GridColumnStyles.AddRange(New DataGridColumnStyle() {Columna("aIns", "Insumo", 60), Columna("aDes", "Descripción", 230), Columna("aCan", "Cantidad", 80, "#,##0.00"), Columna("aUco", "Unidad", 50), Columna("aUni", "Unitario", 80, "#,##0.0000"), Columna("aExt", "Importe", 90, "#,##0.00")})
        Me.grdCdx.CaptionText = "Insumos del concurso"

        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.Label1, Me.txtFactura, Me.dtpFechaIni, Me.dtpFechaFin, Me.chkZro, Me.grdDoc, Me.grdCdx, Me.lblReg})
        Me.Name = "frmOrd_ConsultarConcursos"
        Me.Text = "Sistema Ordenes de Compra - Consultar Concursos"
    End Sub
#End Region

#Region " Declaración de variables "
    Dim davCoc As New DataView
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim darDoc As SqlClient.SqlDataReader
    ''' <summary>
    ''' strMon and decTotIva hold the header of the concurso last read by Leer_Encabezado; the print
    ''' button turns them into modMoneda and modDecIva, with strMon "0" meaning pesos.
    ''' </summary>
    Dim strMon As String
    Dim decTotIva As Decimal
    ''' <summary>
    ''' True only inside Carga_Inicial, so Filtros_Changed ignores the date changes Limite_Fechas
    ''' makes.
    ''' </summary>
    Dim bolCargando As Boolean
#End Region

    Protected Overrides Sub Carga_Inicial()
        bolCargando = True
        Limite_Fechas()
        Exhibe_Docs()
        bolCargando = False
        ' Runs after the flag is cleared, so the first filtered view uses the final date limits
        ' and the current folio text.
        Procesa_grid()
        ImprimirToolStripButton.Enabled = (modStaRep = 1)
        chkZro.Visible = (modRep = 18)
        ' Only reports 18 and 10 change the title, and report 10 only when opened from the reports
        ' menu.
        Select Case modRep
            Case 18
                Me.Text = "Sistema Ordenes de Compra - Analisis de Concursos"
            Case 10
                If modStaRep = 1 Then Me.Text = "Sistema Ordenes de Compra - Insumos en Concurso"
        End Select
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
            ' On an empty OpeCon, MIN returns NULL, ExecuteScalar gives DBNull, and CDate throws.
            ' The inner Try turns that into Today, so the outer handler never shows a message for
            ' an empty table.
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
            ' .Date drops any time of day stored in OpeCon_Fec.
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

    ''' <summary>
    ''' Filtro por rango de fechas (días completos); con modRep 18 y chkZro marcado deja fuera los
    ''' concursos sin cotización óptima (aOpt = 0).
    ''' </summary>
    Private Function Filtro_Fechas() As String
        ' Builds only the date range; the end bound is the day after the final date at midnight.
        ' With final day D, a concurso dated D at 17:30 passes, and one dated D+1 at 00:00 does
        ' not.
        Filtro_Fechas = "(aFec >= #" & Format(dtpFechaIni.Value.Date, "MM/dd/yyyy") & "# AND aFec < #" & Format(dtpFechaFin.Value.Date.AddDays(1), "MM/dd/yyyy") & "#)"
    End Function

    Protected Overrides Function Filtro_Docs() As String
        ' The screen filter is the date range plus an optional folio prefix; chkZro is not used
        ' here.
        strFiltro = Filtro_Fechas()
        If txtFactura.Text.Trim <> "" Then
            ' Doubling single quotes keeps typed text inside the literal, and the trailing * makes
            ' it a prefix match: typing 12 gives aFol LIKE '12*' (after Texto_Like).
            strFiltro = strFiltro & " AND (aFol LIKE '" & Replace(Texto_Like(txtFactura.Text.Trim), "'", "''") & "*')"
        End If
        modStrFiltro = strFiltro
        Return strFiltro
    End Function

    ''' <summary>
    ''' El encabezado (moneda, iva) del concurso del renglón actual, antes de sus insumos.
    ''' </summary>
    Protected Overrides Sub Leer_Encabezado()
        ' Reset before the early exit so an empty key or a missing OpeCon row prints as pesos with
        ' zero IVA, not with the previous concurso's values.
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
                    ' Reads by column position (5 = IVA, 6 = currency); a NULL or a differently
                    ' typed value throws and falls back to the default.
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

    ''' <summary>
    ''' Todos los concursos ordenados por aCon, con el filtro de fechas de la pantalla.
    ''' </summary>
    Private Sub Leer_Concursos_Reporte()
        Leer_Reporte("SELECT * FROM vwCon ORDER BY aCon", "tabCoc", davCoc)
        ' Uses the same date range as the screen but ignores the folio text, so the report covers
        ' every concurso in the range.
        strFiltro = Filtro_Fechas()
        If chkZro.Checked Then strFiltro = strFiltro & " AND (aOpt <> 0)"
        davCoc.RowFilter = strFiltro
        modStrFiltro = strFiltro
    End Sub
#End Region

#Region " Eventos "
    ''' <summary>
    ''' Mientras se abre (Limite_Fechas mueve las fechas antes de leer la lista) no se filtra.
    ''' </summary>
    Private Sub Filtros_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged, dtpFechaIni.ValueChanged, dtpFechaFin.ValueChanged
        If bolCargando Then Exit Sub
        Procesa_grid()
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
            ' Any report other than 18 is forced to 10 and prints davCdx, the insumos currently
            ' shown for the selected concurso.
            Case Else
                modRep = 10
                modDataView = davCdx
                ' Characters 5–10 of the key are the folio, after the 4-character year.
                strActividad = "Reporte: Concurso   " & Mid(strClave, 5, 6)
        End Select
        Dim forma As New frmOrd_ImpReportes
        forma.ShowDialog()
        forma.Dispose()
        Cursor.Current = Cursors.Default
        ' Logged as a report activity only after the print dialog closes.
        strTipo = "R"
        Registra_seguridad()
    End Sub
#End Region
End Class
End Namespace
