' Defines the order-consultation form's constructor, its cleanup and its form-wide state. The
' constructor initializes the base form before building its components, and Dispose releases the
' component container before handing off to the base form. The fields give each data area its own
' SqlConnection and its own group of command, adapter, DataSet and DataView objects. The fields
' also hold a stored-procedure prefix, an error-message array, a checkbox array with matching
' limit values, and a load flag.
Namespace SelraRix
Partial Public Class frmOrd_ConsultarOrdCom
    Inherits System.Windows.Forms.Form

    Public Sub New()
        ' The base Form is fully set up before the component initialization that follows.
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, when disposing is
        ' True, and only if the container was ever created, since components can be Nothing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on every path, including when disposing is False, so the form's own
        ' cleanup is never skipped.
        MyBase.Dispose(disposing)
    End Sub

#Region "Declaración de variables"

    ''' <summary>
    ''' Each connection starts with no connection string, so it needs one assigned before Open can
    ''' succeed.
    ''' </summary>
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDOpeAge As New SqlClient.SqlConnection
    Dim cnnBDOpeAud As New SqlClient.SqlConnection
    Dim cnnBDOpeSfa As New SqlClient.SqlConnection
    Dim cnnBDCntFolio As New SqlClient.SqlConnection
    Dim cnnBDOpeCoc As New SqlClient.SqlConnection
    Dim cnnBDOpePrv As New SqlClient.SqlConnection
    Dim cnnBDOpeCom As New SqlClient.SqlConnection
    Dim cnnBDOpeDoc As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx As New SqlClient.SqlConnection
    Dim cnnBDOpeCdxIns As New SqlClient.SqlConnection
    Dim cnnBDOpePorIva As New SqlClient.SqlConnection
    Dim cnnBDOpeIva As New SqlClient.SqlConnection
    Dim cnnBDOpeAlm As New SqlClient.SqlConnection
    Dim cnnBDOpeCiu As New SqlClient.SqlConnection
    Dim cnnBDOpeFec As New SqlClient.SqlConnection

    Dim claImpTxt As New claseImporteAtexto

    Dim cmdSum As New SqlClient.SqlCommand
    Dim dapFec As New SqlClient.SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlClient.SqlCommand
    Dim davFec As New DataView
    Dim datFec As New DataTable
    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim cmdIns As New SqlClient.SqlCommand
    Dim dasIns As New DataSet
    Dim davCdx As New DataView
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim davCoc As New DataView
    Dim dapCoc As New SqlClient.SqlDataAdapter
    Dim dasCoc As New DataSet
    Dim datCoc As New DataTable
    Dim cmdCoc As New SqlClient.SqlCommand
    Dim davAud As New DataView
    Dim dapAud As New SqlClient.SqlDataAdapter
    Dim dasAud As New DataSet
    Dim datAud As New DataTable
    Dim cmdAud As New SqlClient.SqlCommand
    Dim davCdxIns As New DataView
    Dim dapCdxIns As New SqlClient.SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim datCdxIns As New DataTable
    Dim cmdCdxIns As New SqlClient.SqlCommand

    Dim dapAlm As New SqlClient.SqlDataAdapter
    Dim cmdAlm As New SqlClient.SqlCommand
    Dim dasAlm As New Data.DataSet

    Dim cmdAge As New SqlClient.SqlCommand
    Dim dasAge As New DataSet
    Dim dapAge As New SqlClient.SqlDataAdapter


    Dim davDoc As New DataView
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim datDoc As New DataTable
    Dim cmdDoc As New SqlClient.SqlCommand

    Dim dapDoc2 As New SqlClient.SqlDataAdapter

    Dim dapCompras As New SqlClient.SqlDataAdapter
    Dim cmdCompras As New SqlClient.SqlCommand
    Dim dasCompras As New DataSet

    Dim dapCiudades As New SqlClient.SqlDataAdapter
    Dim cmdCiudades As New SqlClient.SqlCommand
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim dapDatos As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' These three are declared without New and stay Nothing until assigned, so using them earlier
    ''' throws a NullReferenceException.
    ''' </summary>
    Dim dapGenericoF As SqlClient.SqlDataAdapter
    Dim cmdGenericoF As SqlClient.SqlCommand
    Dim dasGenericoF As DataSet
    Dim cmdIva As New SqlClient.SqlCommand
    Dim dasIva As New DataSet
    Dim dapIva As New SqlClient.SqlDataAdapter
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


    ''' <summary>
    ''' These are also Nothing until assigned.
    ''' </summary>
    Dim dapAlmDes As SqlClient.SqlDataAdapter
    Dim cmdAlmDes As SqlClient.SqlCommand
    Dim dasAlmDes As Data.DataSet
    ''' <summary>
    ''' The trailing space lets an argument be appended straight after the procedure name, giving
    ''' text such as "EXEC dbo.sp_FolioOco " followed by the value.
    ''' </summary>
    Dim strIncFolio As String = "EXEC dbo.sp_FolioOco "
    Dim cmdFolio As New SqlClient.SqlCommand
    ''' <summary>
    ''' A VB bound of 10 gives 11 slots, indexes 0 through 10.
    ''' </summary>
    Private MsgErr(10) As String
    Private strZfac As String = "ZFACTURA"

    ''' <summary>
    ''' The array has 11 slots, 0 through 10, and each starts as Nothing until a CheckBox is stored
    ''' in it.
    ''' </summary>
    Dim ctrlSel(10) As CheckBox
    ''' <summary>
    ''' intMax and strMax both hold ten, one as a number and one as three-character text; they are
    ''' separate fields, so changing one does not update the other.
    ''' </summary>
    Dim intMax As Integer = 10
    Dim strMax As String = "010"

    ''' <summary>
    ''' These are Nothing until assigned, like the other generic objects.
    ''' </summary>
    Dim dapGenerico As SqlClient.SqlDataAdapter
    Dim cmdGenerico As SqlClient.SqlCommand
    Dim dasGenerico As DataSet
    Dim bLoad As Boolean = True

    Dim claRegSeg As New claseRegistraSeguridad

#End Region

End Class
End Namespace
