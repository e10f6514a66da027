Namespace SelraRix
''' <summary>
''' Consulta de presupuestos (pedidos) del BDOpe local. Arriba los presupuestos de vwPre, abajo sus
''' renglones (vwMpr). Insertar o doble clic deja la clave del presupuesto (OpePre_Cve, año 4 +
''' folio 6) en modClave y cierra; la orden de compra la carga después. Con modAut = 1 (así la
''' abre la orden de compra) sólo lista los autorizados pendientes (aSfa "1", aSta "0"), los mismos
''' que cuenta la orden de compra en lblPrePen.
''' </summary>
Public Class frmOrd_ConsultarPresupuestos
    Inherits frmOrd_ConsultaDocumentos

#Region " Controles "
    Friend WithEvents txtFactura As System.Windows.Forms.TextBox

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        strDoc = "SELECT * FROM vwPre ORDER BY aCve"
        strCdx = "SELECT * FROM vwMpr WHERE aCve = @aCve ORDER BY aCon"
    End Sub

    Private Sub InitializeComponent()
        Me.txtFactura = New System.Windows.Forms.TextBox

        Me.Label1.Text = "Presupuesto"
        Me.Label1.Size = New System.Drawing.Size(72, 20)
        Me.txtFactura.Location = New System.Drawing.Point(80, 34)
        Me.txtFactura.Size = New System.Drawing.Size(64, 20)
        Me.txtFactura.MaxLength = 6
        Me.ToolTip1.SetToolTip(Me.txtFactura, "Número de presupuesto")

        Me.grdDoc.TableStyles(0).GridColumnStyles.AddRange(New DataGridColumnStyle() {Columna("aFac", "Presupuesto", 80), Columna("aFec", "Fecha", 80, "d"), Columna("aNum", "Cliente", 60)})
        Me.grdDoc.CaptionText = "Presupuestos"
        Me.grdCdx.TableStyles(0).GridColumnStyles.AddRange(New DataGridColumnStyle() {Columna("aIns", "Insumo", 60), Columna("aDes", "Descripción", 230), Columna("aCan", "Cantidad", 80, "#,##0.00"), Columna("aSur", "Surtido", 80, "#,##0.00"), Columna("aUni", "Unitario", 80, "#,##0.0000"), Columna("aExt", "Importe", 90, "#,##0.00")})
        Me.grdCdx.CaptionText = "Renglones del presupuesto"

        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ToolStrip1, Me.Label1, Me.txtFactura, Me.grdDoc, Me.grdCdx, Me.lblReg})
        Me.Name = "frmOrd_ConsultarPresupuestos"
        Me.Text = "Sistema Ordenes de Compra - Consultar Presupuestos"
    End Sub
#End Region

#Region " Procedimientos "
    ''' <summary>
    ''' El número de presupuesto filtra por prefijo de aFac.
    ''' </summary>
    Protected Overrides Function Filtro_Docs() As String
        strFiltro = ""
        If modAut = 1 Then
            strFiltro = "(aSfa = '1' AND aSta = '0')"
        End If
        If txtFactura.Text.Trim <> "" Then
            If strFiltro <> "" Then strFiltro = strFiltro & " AND "
            strFiltro = strFiltro & "(aFac LIKE '" & Replace(Texto_Like(txtFactura.Text.Trim), "'", "''") & "*')"
        End If
        Return strFiltro
    End Function
#End Region

#Region " Eventos "
    Private Sub txtFactura_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFactura.TextChanged
        Procesa_grid()
    End Sub
#End Region
End Class
End Namespace
