Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Consulta de proveedores (OpePrv). Insertar, Enter o doble clic dejan en modClavePrv la clave
''' del proveedor elegido (5 caracteres) y cierran; al cerrar sin elegir queda "". Con
''' modStaConc = 1 lista sólo los proveedores del concurso modConc (vwPco). Abierta desde el menú
''' (modStaRep = 1) es el catálogo: Imprimir manda la lista filtrada a frmOrd_ImpReportes como
''' reporte 2.
''' </summary>
Public Class frmOrd_ConsultaProveedores
    Inherits frmOrd_ConsultaCatalogo

    Public Sub New()
        MyBase.New()
        Me.Name = "frmOrd_ConsultaProveedores"
        Me.Text = "Sistema Ordenes de Compra - Consultar Proveedores"
        Me.InsertarToolStripButton.ToolTipText = "Insertar el proveedor seleccionado"
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir el catálogo de proveedores"
        Me.txtClave.MaxLength = 5
        Me.Label2.Text = "Nombre"
        Me.ToolTip1.SetToolTip(Me.txtNombre, "Búsqueda por nombre")
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() { _
            Columna("aPrv", "Clave", 60), Columna("aNom", "Nombre", 330), _
            Columna("aRfc", "RFC", 110), Columna("aTel", "Teléfono", 90)})
        strColClave = "aPrv"
        strColNombre = "aNom"
        intRep = 2
        strReporte = "Catálogo de proveedores"
    End Sub

    Protected Overrides Sub Deja_Clave(ByVal strClave As String)
        modClavePrv = strClave
    End Sub

    ''' <summary>
    ''' OpePrv; con modStaConc = 1 sólo los proveedores del concurso modConc del año
    ''' (vwPco.aCve = modAno + modConc).
    ''' </summary>
    Protected Overrides Function Comando_Catalogo() As SqlClient.SqlCommand
        strCat = "SELECT OpePrv_Cve AS aPrv, OpePrv_Nom AS aNom, OpePrv_Rfc AS aRfc, OpePrv_Tel AS aTel FROM OpePrv"
        If modStaConc = 1 Then
            strCat = strCat & " WHERE OpePrv_Cve IN (SELECT aPrv FROM vwPco WHERE aCve = @Cve)"
        End If
        strCat = strCat & " ORDER BY OpePrv_Cve"
        Dim cmd As New SqlClient.SqlCommand(strCat, cnnBDOpe)
        If modStaConc = 1 Then
            cmd.Parameters.AddWithValue("@Cve", modAno & modConc)
        End If
        Return cmd
    End Function
End Class
End Namespace
