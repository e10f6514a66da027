Namespace SelraRix
''' <summary>
''' Consulta de almacenes (OpeAlm). Insertar, Enter o doble clic dejan en modClaveAlm la clave del
''' renglón elegido (3 caracteres) y cierran; al cerrar sin elegir queda "". Abierta desde el menú
''' (modStaRep = 1) es el catálogo: Imprimir manda la lista filtrada a frmOrd_ImpReportes como
''' reporte 3. El nombre de la clase se escribe como lo escriben quienes la abren.
''' </summary>
Public Class frmord_ConsultaAlmacen
    Inherits frmOrd_ConsultaCatalogo

    Public Sub New()
        MyBase.New()
        Me.Name = "frmord_ConsultaAlmacen"
        Me.Text = "Sistema Ordenes de Compra - Consultar Almacenes"
        Me.InsertarToolStripButton.ToolTipText = "Insertar el almacén seleccionado"
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir el catálogo de almacenes"
        Me.txtClave.MaxLength = 3
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() { _
            Columna("aAlm", "Clave", 60), Columna("aDes", "Descripción", 530)})
        strCat = "SELECT OpeAlm_Clave AS aAlm, OpeAlm_Desc AS aDes FROM OpeAlm ORDER BY OpeAlm_Clave"
        strColClave = "aAlm"
        strColNombre = "aDes"
        intRep = 3
        strReporte = "Catálogo de almacenes"
    End Sub

    Protected Overrides Sub Deja_Clave(ByVal strClave As String)
        modClaveAlm = strClave
    End Sub
End Class
End Namespace
