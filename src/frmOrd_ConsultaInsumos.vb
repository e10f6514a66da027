Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Consulta de insumos (OpeIns). Insertar, Enter o doble clic dejan en modClaveIns la clave del
''' renglón elegido (tipo + código, 6 caracteres) y cierran; al cerrar sin elegir queda "".
''' modTip 0, 1 o 3 muestra sólo los insumos de ese tipo (primer carácter de la clave); 4, todos.
''' Abierta desde el menú (modStaRep = 1) es el catálogo: Imprimir manda la lista filtrada a
''' frmOrd_ImpReportes como reporte 1.
''' </summary>
Public Class frmOrd_ConsultaInsumos
    Inherits frmOrd_ConsultaCatalogo

    Public Sub New()
        MyBase.New()
        Me.Name = "frmOrd_ConsultaInsumos"
        Me.Text = "Sistema Ordenes de Compra - Consultar Insumos"
        Me.InsertarToolStripButton.ToolTipText = "Insertar el insumo seleccionado"
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir el catálogo de insumos"
        Me.txtClave.MaxLength = 6
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() { _
            Columna("aIns", "Clave", 60), Columna("aDes", "Descripción", 340), _
            Columna("aUco", "Unidad", 70), Columna("aPco", "Costo", 80, "#,##0.00"), _
            Columna("aTiv", "Iva", 40)})
        strColClave = "aIns"
        strColNombre = "aDes"
        intRep = 1
        strReporte = "Catálogo de insumos"
    End Sub

    Protected Overrides Sub Deja_Clave(ByVal strClave As String)
        modClaveIns = strClave
    End Sub

    ''' <summary>
    ''' OpeIns; con modTip distinto de 4 sólo las claves que empiezan con ese tipo.
    ''' </summary>
    Protected Overrides Function Comando_Catalogo() As SqlClient.SqlCommand
        strCat = "SELECT OpeIns_Cve AS aIns, OpeIns_Des AS aDes, OpeIns_Uco AS aUco, OpeIns_Pco AS aPco, OpeIns_Iva AS aTiv FROM OpeIns"
        If modTip <> 4 Then
            strCat = strCat & " WHERE OpeIns_Cve LIKE @Tip"
        End If
        strCat = strCat & " ORDER BY OpeIns_Cve"
        Dim cmd As New SqlClient.SqlCommand(strCat, cnnBDOpe)
        If modTip <> 4 Then
            cmd.Parameters.AddWithValue("@Tip", CStr(modTip) & "%")
        End If
        Return cmd
    End Function
End Class
End Namespace
