' Builds the order-modification form through the designer's InitializeComponent and frees the
' designer's component container when the form is disposed. It also declares all of the form's
' working state: a separate SQL Server connection per data area, groups of adapter, command,
' dataset, table and view objects per query, an error-message array, checkbox and menu-item
' arrays, and flags. Every field initializer runs as part of construction, so each instance exists
' before any method of the form can touch it, and all methods of the class share the same
' instances.
Imports VB = Microsoft.VisualBasic

Namespace SelraRix
Partial Public Class frmOrd_ManModOrdCom
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' In Visual Basic the field initializers below run right after MyBase.New and before
    ''' InitializeComponent, so designer code already sees every connection, adapter and array
    ''' created.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only on an explicit Dispose (disposing True); the
        ' Nothing check skips the container when none was assigned.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether disposing is True or False, so the form's own cleanup is
        ' never skipped.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms

#End Region

    ''' <summary>
    ''' Helper objects are created once per form instance and reused for its whole life rather than
    ''' per call.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Each of these eighteen connections is a distinct instance, so opening or closing one leaves
    ''' the others untouched; none is given a connection string here.
    ''' </summary>
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDOpeMoc As New SqlClient.SqlConnection
    Dim cnnBDOpeAge As New SqlClient.SqlConnection
    Dim cnnBDOpePrv As New SqlClient.SqlConnection
    Dim cnnBDOpeMov As New SqlClient.SqlConnection
    Dim cnnBDOpeIni As New SqlClient.SqlConnection
    Dim cnnBDOpeCom As New SqlClient.SqlConnection
    Dim cnnBDOpeDoc As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx2 As New SqlClient.SqlConnection
    Dim cnnBDOpeCdxIns As New SqlClient.SqlConnection
    Dim cnnBDOpePorIva As New SqlClient.SqlConnection
    Dim cnnBDOpefolio As New SqlClient.SqlConnection
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCnt2 As New SqlClient.SqlConnection
    Dim cnnBDCntCdx As New SqlClient.SqlConnection
    Dim cnnBDCntNomCta As New SqlClient.SqlConnection
    Dim cnnBDCntfolio As New SqlClient.SqlConnection

    Dim claImpTxt As New claseImporteAtexto

    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim dasCnt As New DataSet
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim davCnt As New DataView

    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim cmdIns As New SqlClient.SqlCommand
    Dim dasIns As New DataSet
    Dim davCdx As New DataView

    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim cmdCdx As New SqlClient.SqlCommand

    Dim davMoc As New DataView
    Dim dapMoc As New SqlClient.SqlDataAdapter
    Dim dasMoc As New DataSet
    Dim datMoc As New DataTable
    Dim cmdMoc As New SqlClient.SqlCommand

    Dim davCdx2 As New DataView
    Dim dapCdx2 As New SqlClient.SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim cmdCdx2 As New SqlClient.SqlCommand

    Dim davCdxIns As New DataView
    Dim dapCdxIns As New SqlClient.SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim datCdxIns As New DataTable
    Dim cmdCdxIns As New SqlClient.SqlCommand

    Dim dapAlm As New SqlClient.SqlDataAdapter
    Dim cmdAlm As New SqlClient.SqlCommand
    Dim dasAlm As New DataSet

    Dim dapOpe As New SqlClient.SqlDataAdapter
    Dim cmdOpe As New SqlClient.SqlCommand
    Dim dasOpe As New DataSet

    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim dasDoc As New DataSet
    Dim davDoc As New DataView
    Dim datDoc As New DataTable

    Dim davDoc2 As New DataView
    Dim dapDoc2 As New SqlClient.SqlDataAdapter
    Dim dasDoc2 As New DataSet
    Dim datDoc2 As New DataTable
    Dim cmdDoc2 As New SqlClient.SqlCommand

    Dim dapCompras As New SqlClient.SqlDataAdapter
    Dim cmdCompras As New SqlClient.SqlCommand
    Dim dasCompras As New DataSet

    Dim dapCiudades As New SqlClient.SqlDataAdapter
    Dim cmdCiudades As New SqlClient.SqlCommand
    Dim cmdDatos As New SqlClient.SqlCommand


    Dim cmdIva As New SqlClient.SqlCommand
    Dim dasIva As New DataSet
    Dim dapIva As New SqlClient.SqlDataAdapter

    Dim cmdAge As New SqlClient.SqlCommand
    Dim dasAge As New DataSet
    Dim dapAge As New SqlClient.SqlDataAdapter

    Dim cmdMov As New SqlClient.SqlCommand
    Dim dasMov As New DataSet
    Dim dapMov As New SqlClient.SqlDataAdapter
    Dim davMov As New DataView
    Dim datMov As New DataTable

    Dim cmdIni As New SqlClient.SqlCommand
    Dim dasIni As New DataSet
    Dim dapIni As New SqlClient.SqlDataAdapter
    Dim davIni As New DataView
    Dim datIni As New DataTable

    Dim cmdPorIva As New SqlClient.SqlCommand
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlClient.SqlDataAdapter

    Dim dapProveedores As New SqlClient.SqlDataAdapter
    Dim cmdProveedores As New SqlClient.SqlCommand
    Dim dasProveedores As New DataSet
    Dim dapSel As New SqlClient.SqlDataAdapter
    Dim cmdSel As New SqlClient.SqlCommand
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView


    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim dasGpo As New DataSet


    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand

    Dim dapPol As New SqlClient.SqlDataAdapter
    Dim cmdPol As New SqlClient.SqlCommand

    Dim dapNivInf As New SqlClient.SqlDataAdapter
    Dim cmdNivInf As New SqlClient.SqlCommand

    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so MsgErr(10) holds eleven strings, indices 0 to
    ''' 10.
    ''' </summary>
    Dim MsgErr(10) As String


    Dim strZfac As String = "ZFACTURA"

    ''' <summary>
    ''' ctrlSel(10) gives eleven CheckBox slots, all Nothing until filled; intMax 10 matches that
    ''' upper bound and strMax is the same number zero-padded to three digits.
    ''' </summary>
    Dim ctrlSel(10) As CheckBox

    Dim intMax As Integer = 10
    Dim strMax As String = "010"


    ''' <summary>
    ''' Despite its prefix, cmdNomCta is a SqlConnection, not a SqlCommand.
    ''' </summary>
    Dim cmdNomCta As New SqlClient.SqlConnection
    ''' <summary>
    ''' The trailing space lets arguments be appended directly to build the full EXEC statement
    ''' text.
    ''' </summary>
    Dim strIncFolio As String = "EXEC dbo.sp_FolioOco "
    Dim cmdFolio As New SqlClient.SqlCommand

    Dim intMaxOpc As Integer = 4
    ''' <summary>
    ''' ctrlMenu(4) gives five MenuItem slots, indices 0 to intMaxOpc.
    ''' </summary>
    Dim ctrlMenu(4) As MenuItem

    ''' <summary>
    ''' bLoad starts True and bolHdr False for every new form instance.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim claRegSeg As New claseRegistraSeguridad
    Dim bolHdr As Boolean = False

End Class
End Namespace
