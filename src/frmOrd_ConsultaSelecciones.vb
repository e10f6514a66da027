Namespace SelraRix
''' <summary>
''' Consulta de selecciones (OpeSel, valores de OpeIns_Sel y OpePrv_Sel). Insertar, Enter o
''' doble clic dejan en modClaveSel la clave elegida y cierran; al cerrar sin elegir queda "".
''' Abierta desde el menú (modStaRep = 1) es el catálogo: Imprimir manda la lista filtrada a
''' frmOrd_ImpReportes como reporte 7.
''' </summary>
Public Class frmOrd_ConsultaSelecciones
    Inherits frmOrd_ConsultaCatalogo

    Public Sub New()
        MyBase.New()
        Me.Name = "frmOrd_ConsultaSelecciones"
        Me.Text = "Sistema Ordenes de Compra - Consultar Selecciones"
        Me.InsertarToolStripButton.ToolTipText = "Insertar la selección elegida"
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir el catálogo de selecciones"
        Me.txtClave.MaxLength = 3
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() { _
            Columna("aSel", "Clave", 60), Columna("aDes", "Descripción", 530)})
        strCat = "SELECT OpeSel_Clave AS aSel, OpeSel_Desc AS aDes FROM OpeSel ORDER BY OpeSel_Clave"
        strColClave = "aSel"
        strColNombre = "aDes"
        intRep = 7
        strReporte = "Catálogo de selecciones"
    End Sub

    Protected Overrides Sub Deja_Clave(ByVal strClave As String)
        modClaveSel = strClave
    End Sub
End Class
End Namespace
