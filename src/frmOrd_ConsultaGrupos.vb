Namespace SelraRix
''' <summary>
''' Consulta de grupos (OpeGpo). Insertar, Enter o doble clic dejan en modClaveGpo la clave del
''' grupo elegido (3 caracteres) y cierran; al cerrar sin elegir queda "". Abierta desde el menú
''' (modStaRep = 1) es el catálogo: Imprimir manda la lista filtrada a frmOrd_ImpReportes como
''' reporte 6.
''' </summary>
Public Class frmOrd_ConsultaGrupos
    Inherits frmOrd_ConsultaCatalogo

    Public Sub New()
        MyBase.New()
        Me.Name = "frmOrd_ConsultaGrupos"
        Me.Text = "Sistema Ordenes de Compra - Consultar Grupos"
        Me.InsertarToolStripButton.ToolTipText = "Insertar el grupo seleccionado"
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir el catálogo de grupos"
        Me.txtClave.MaxLength = 3
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() { _
            Columna("aGpo", "Clave", 60), Columna("aDes", "Descripción", 530)})
        strCat = "SELECT OpeGpo_Clave AS aGpo, OpeGpo_Desc AS aDes FROM OpeGpo ORDER BY OpeGpo_Clave"
        strColClave = "aGpo"
        strColNombre = "aDes"
        intRep = 6
        strReporte = "Catálogo de grupos"
    End Sub

    Protected Overrides Sub Deja_Clave(ByVal strClave As String)
        modClaveGpo = strClave
    End Sub
End Class
End Namespace
