Namespace SelraRix
''' <summary>
''' Consulta de tablas de iva (OpeIva). Insertar, Enter o doble clic dejan en modClaveIva la clave
''' de la tabla elegida (1 carácter) y cierran; al cerrar sin elegir queda "". Abierta desde el
''' menú (modStaRep = 1) es el catálogo: Imprimir manda la lista filtrada a frmOrd_ImpReportes
''' como reporte 5.
''' </summary>
Public Class frmOrd_ConsultarIvas
    Inherits frmOrd_ConsultaCatalogo

    Public Sub New()
        MyBase.New()
        Me.Name = "frmOrd_ConsultarIvas"
        Me.Text = "Sistema Ordenes de Compra - Consultar Tablas de Iva"
        Me.InsertarToolStripButton.ToolTipText = "Insertar la tabla de iva seleccionada"
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir el catálogo de tablas de iva"
        Me.txtClave.MaxLength = 1
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() { _
            Columna("aIva", "Tabla", 60), Columna("aPor", "Porcentaje", 100, "#,##0.00"), _
            Columna("aDes", "Descripción", 430)})
        strCat = "SELECT OpeIva_Clave AS aIva, OpeIva_Por AS aPor, OpeIva_Desc AS aDes FROM OpeIva ORDER BY OpeIva_Clave"
        strColClave = "aIva"
        strColNombre = "aDes"
        intRep = 5
        strReporte = "Catálogo de tablas de iva"
    End Sub

    Protected Overrides Sub Deja_Clave(ByVal strClave As String)
        modClaveIva = strClave
    End Sub
End Class
End Namespace
