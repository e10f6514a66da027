Namespace SelraRix
''' <summary>
''' Consulta de ciudades (OpeCiu). Insertar, Enter o doble clic dejan en modClaveCiudad la clave
''' del renglón elegido y cierran; al cerrar sin elegir queda "". Abierta desde el menú
''' (modStaRep = 1) es el catálogo: Imprimir manda la lista filtrada a frmOrd_ImpReportes como
''' reporte 4.
''' </summary>
Public Class frmOrd_ConsultaCiudades
    Inherits frmOrd_ConsultaCatalogo

    Public Sub New()
        MyBase.New()
        Me.Name = "frmOrd_ConsultaCiudades"
        Me.Text = "Sistema Ordenes de Compra - Consultar Ciudades"
        Me.InsertarToolStripButton.ToolTipText = "Insertar la ciudad seleccionada"
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir el catálogo de ciudades"
        Me.txtClave.MaxLength = 4
        Me.Label2.Text = "Ciudad"
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Búsqueda por ciudad")
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() { _
            Columna("aCiu", "Clave", 60), Columna("aNom", "Ciudad", 330), _
            Columna("aEdo", "Estado", 200)})
        strCat = "SELECT OpeCiu_Cve AS aCiu, OpeCiu_Ciu AS aNom, OpeCiu_Edo AS aEdo FROM OpeCiu ORDER BY OpeCiu_Cve"
        strColClave = "aCiu"
        strColNombre = "aNom"
        intRep = 4
        strReporte = "Catálogo de ciudades"
    End Sub

    Protected Overrides Sub Deja_Clave(ByVal strClave As String)
        modClaveCiudad = strClave
    End Sub
End Class
End Namespace
