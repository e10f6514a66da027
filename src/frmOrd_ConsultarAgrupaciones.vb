Imports System.Data.SqlClient
Namespace SelraRix
''' <summary>
''' Consulta de agrupaciones (la de grupos, con sus insumos en OpeStk). Insertar, Enter o
''' doble clic dejan en modClaveGpo la clave del grupo elegido y cierran; el renglón "999" pide el
''' catálogo completo de insumos. Al cerrar sin elegir queda "". Abierta desde el menú
''' (modStaRep = 1) es el catálogo: Imprimir manda los insumos de los grupos filtrados (vwStk) a
''' frmOrd_ImpReportes como reporte 8.
''' </summary>
Public Class frmOrd_ConsultarAgrupaciones
    Inherits frmOrd_ConsultaGrupos

#Region " Declaración de variables"
    Dim dapStk As New SqlClient.SqlDataAdapter
    Dim dasStk As New DataSet
    Dim davStk As New DataView
    Dim strStk As String
#End Region

    Public Sub New()
        MyBase.New()
        Me.Name = "frmOrd_ConsultarAgrupaciones"
        Me.Text = "Sistema Ordenes de Compra - Consultar Agrupaciones"
        Me.InsertarToolStripButton.ToolTipText = "Insertar la agrupación seleccionada"
        Me.ImprimirToolStripButton.ToolTipText = "Imprimir el catálogo de agrupaciones"
        intRep = 8
        strReporte = "Catálogo de agrupaciones"
    End Sub

    Protected Overrides Sub Completa_Catalogo(ByVal tabCat As DataTable)
        ' "999" pide el catálogo completo de OpeIns (frmOrd_OrdenesDeCompra.Cargar_Agrupacion).
        tabCat.Rows.Add(New Object() {"999", "CATALOGO COMPLETO"})
    End Sub

    ''' <summary>
    ''' Se imprimen los insumos de cada grupo (vwStk) de los grupos que deja el filtro.
    ''' </summary>
    Protected Overrides Function Vista_Reporte() As DataView
        Exhibe_Stk()
        Return davStk
    End Function

    ''' <summary>
    ''' Llena davStk con los insumos de los grupos (vwStk) y le pone el filtro de la lista, con la
    ''' descripción del grupo en aDgp.
    ''' </summary>
    Private Sub Exhibe_Stk()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strStk = "SELECT * FROM vwStk ORDER BY aGpo, aIns"
            dapStk.SelectCommand = New SqlClient.SqlCommand(strStk, cnnBDOpe)
            dasStk = New DataSet
            dapStk.Fill(dasStk, "tabStk")
            davStk = dasStk.Tables("tabStk").DefaultView
            strFiltro = Filtro_Lista("aDgp")
            davStk.RowFilter = strFiltro
            modStrFiltro = strFiltro
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapStk.Dispose()
            dasStk.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
End Class
End Namespace
