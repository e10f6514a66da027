Namespace SelraRix
''' <summary>
''' Consulta de cotizaciones de proveedores. Arriba las cotizaciones (OpeCot) con el nombre del
''' proveedor, abajo sus renglones (vwMct). Insertar o doble clic deja la clave de la cotización
''' (proveedor 5 + año 4 + concurso 6) en modClave. Imprimir da el reporte 14, todas las
''' cotizaciones (vwMct ordenada por aCon), como lo imprime la captura de cotizaciones.
''' </summary>
Public Class frmOrd_ConsultarCotizaciones
    Inherits frmOrd_ConsultaDocumentos

#Region " Controles "
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtConc As System.Windows.Forms.TextBox

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        strDoc = "SELECT OpeCot.OpeCot_CveCot AS aCve, OpeCot.OpeCot_Conc AS aConc, OpeCot.OpeCot_Prv AS aPrv, OpePrv.OpePrv_Nom AS aNom, OpeCot.OpeCot_Cot AS aCot, OpeCot.OpeCot_FecCot AS aFco, OpeCot.OpeCot_Conf AS aCnf FROM OpeCot LEFT OUTER JOIN OpePrv ON OpeCot.OpeCot_Prv = OpePrv.OpePrv_Cve ORDER BY OpeCot.OpeCot_Conc, OpeCot.OpeCot_Prv"
        strCdx = "SELECT * FROM vwMct WHERE aCve = @aCve ORDER BY aCon"
    End Sub

    Private Sub InitializeComponent()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton("Imprimir todas")
        Me.txtConc = New System.Windows.Forms.TextBox

        Me.ToolStrip1.Items.Add(Me.ImprimirToolStripButton)
        Me.txtConc.Location = New System.Drawing.Point(64, 34)
        Me.txtConc.Size = New System.Drawing.Size(64, 20)
        Me.txtConc.MaxLength = 6
        Me.ToolTip1.SetToolTip(Me.txtConc, "Número de concurso")

        Me.grdDoc.TableStyles(0).GridColumnStyles.AddRange(New DataGridColumnStyle() {Columna("aConc", "Concurso", 70), Columna("aPrv", "Proveedor", 60), Columna("aNom", "Nombre", 250), Columna("aCot", "Cotización", 80), Columna("aFco", "Fecha", 80, "d"), Columna("aCnf", "Conf.", 40)})
        Me.grdDoc.CaptionText = "Cotizaciones"
        Me.grdCdx.TableStyles(0).GridColumnStyles.AddRange(New DataGridColumnStyle() {Columna("aIns", "Insumo", 60), Columna("aDes", "Descripción", 230), Columna("aCan", "Cantidad", 80, "#,##0.00"), Columna("aUco", "Unidad", 50), Columna("aUni", "Unitario", 80, "#,##0.0000"), Columna("aExt", "Importe", 90, "#,##0.00")})
        Me.grdCdx.CaptionText = "Renglones de la cotización"

        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.Label1, Me.txtConc, Me.grdDoc, Me.grdCdx, Me.lblReg})
        Me.Name = "frmOrd_ConsultarCotizaciones"
        Me.Text = "Sistema Ordenes de Compra - Consultar Cotizaciones"
    End Sub
#End Region

#Region " Declaración de variables "
    ''' <summary>
    ''' Filled only when printing; it is then handed to the report through modDataView.
    ''' </summary>
    Dim davConCdx As New DataView
#End Region

#Region " Procedimientos "
    ''' <summary>
    ''' El número de concurso filtra por prefijo.
    ''' </summary>
    Protected Overrides Function Filtro_Docs() As String
        If txtConc.Text.Trim = "" Then
            ' An empty text means no filter on the cotizaciones list.
            Return ""
        Else
            ' Prefix match on the concurso number, with single quotes doubled: typing 45 gives
            ' aConc LIKE '45*' (after Texto_Like).
            Return "aConc LIKE '" & Replace(Texto_Like(txtConc.Text.Trim), "'", "''") & "*'"
        End If
    End Function
#End Region

#Region " Eventos "
    Private Sub txtConc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConc.TextChanged
        ' There is no loading flag here, so every keystroke re-filters the list immediately.
        Procesa_grid()
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' The header label uses modAno, and the report reads all of vwMct, so the concurso typed
        ' in txtConc does not limit it.
        modFecha = "Concursos del año " & modAno
        modRep = 14
        Leer_Reporte("SELECT * FROM vwMct ORDER BY aCon", "tblConCdx", davConCdx)
        modDataView = davConCdx
        Dim formReportes As New frmOrd_ImpReportes
        formReportes.ShowDialog()
        formReportes.Dispose()
        Cursor.Current = Cursors.Default
        ' The activity is registered as a report after the dialog has been closed.
        strTipo = "R"
        strActividad = "Reporte: Todas las cotizaciones. "
        Registra_seguridad()
    End Sub
#End Region
End Class
End Namespace
