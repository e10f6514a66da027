' Holds the constructor, disposal logic and class-level data objects of a Windows Forms form.
' Every field below is created by its initializer when an instance is built, before the
' constructor body runs. The constructor then calls InitializeComponent. The fields come in groups
' that share a name suffix, such as Mov or CdxIns, with one adapter, command and dataset per group
' and sometimes a view and table, plus separate SqlConnection objects. Dispose releases the
' designer components container on an explicit dispose and then hands off to the base form.
Imports System.Data.SqlClient

Namespace SelraRix
Partial Public Class frmOrd_ConsultarComparativo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' By the time InitializeComponent runs, every field initializer below has already run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is disposed only on an explicit dispose, when disposing is
        ' True; the base call below runs in both cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region " Variables Globales "


    ''' <summary>
    ''' Fourteen distinct SqlConnection objects are declared, counting the two further down. Each is
    ''' created unopened and with no connection string set here.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeAge As New SqlConnection
    Dim cnnBDOpeOco As New SqlConnection
    Dim cnnBDOpePrvConc As New SqlConnection
    Dim cnnBDOpeCdxIns As New SqlConnection
    Dim cnnBDOpeOC As New SqlConnection
    Dim cnnBDOpeCdxOco As New SqlConnection
    Dim cnnBDOpeCdxIns2 As New SqlConnection
    Dim cnnBDOpeIni As New SqlConnection
    Dim cnnBDOpeMov As New SqlConnection
    Dim cnnBDOpeMov2 As New SqlConnection
    Dim cnnBDOpePorIva As New SqlConnection

    Dim claImpTxt As New claseImporteAtexto

    ''' <summary>
    ''' The Ini group pairs an adapter, dataset, command, view and table; later groups follow the
    ''' same suffix pattern, and some omit the view and table.
    ''' </summary>
    Dim dapIni As New SqlDataAdapter
    Dim dasIni As New DataSet
    Dim cmdIni As New SqlCommand
    Dim davIni As New DataView
    Dim datIni As New DataTable

    Dim dapAlm As New SqlDataAdapter
    Dim cmdAlm As New SqlCommand
    Dim dasAlm As New DataSet

    Dim dapNum As New SqlDataAdapter
    Dim dasNum As New DataSet
    Dim cmdNum As New SqlCommand
    Dim davNum As New DataView
    Dim datNum As New DataTable

    Dim dapTip As New SqlDataAdapter
    Dim dasTip As New DataSet
    Dim cmdTip As New SqlCommand
    Dim davTip As New DataView
    Dim datTip As New DataTable

    Dim cmdAge As New SqlCommand
    Dim dasAge As New DataSet
    Dim dapAge As New SqlDataAdapter

    Dim dapConc As New SqlDataAdapter
    Dim cmdConc As New SqlCommand
    Dim dasConc As New DataSet

    Dim dapOco As New SqlDataAdapter
    Dim cmdOco As New SqlCommand
    Dim dasOco As New DataSet


    Dim dapPrvConc As New SqlDataAdapter
    Dim cmdPrvConc As New SqlCommand
    Dim dasPrvConc As New DataSet
    Dim davPrvConc As New DataView

    ''' <summary>
    ''' Only a view and table exist for Cdx2; no adapter, command or connection carries this suffix.
    ''' </summary>
    Dim davCdx2 As New DataView
    Dim datCdx2 As New DataTable

    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim davCdx As New DataView
    Dim datCdx As New DataTable

    Dim dapCdxOco As New SqlDataAdapter
    Dim dasCdxOco As New DataSet
    Dim cmdCdxOco As New SqlCommand
    Dim davCdxOco As New DataView
    Dim datCdxOco As New DataTable

    Dim dapMov As New SqlDataAdapter
    Dim dasMov As New DataSet
    Dim cmdMov As New SqlCommand
    Dim davMov As New DataView
    Dim datMov As New DataTable

    Dim dapMov2 As New SqlDataAdapter
    Dim dasMov2 As New DataSet
    Dim cmdMov2 As New SqlCommand
    Dim davMov2 As New DataView
    Dim datMov2 As New DataTable


    Dim dapCdxIns As New SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim cmdCdxIns As New SqlCommand
    Dim davCdxIns As New DataView
    Dim datCdxIns As New DataTable

    Dim dapOC As New SqlDataAdapter
    Dim dasOC As New DataSet
    Dim cmdOC As New SqlCommand
    Dim davOC As New DataView
    Dim datOC As New DataTable

    Dim dapCdxIns2 As New SqlDataAdapter
    Dim cmdCdxIns2 As New SqlCommand
    Dim dasCdxIns2 As New DataSet

    Dim cnnBDOpefolio As New SqlConnection
    Dim cnnBDOpeCdx As New SqlConnection

    Dim dapCompras As New SqlDataAdapter
    Dim cmdCompras As New SqlCommand
    Dim dasCompras As New DataSet

    Dim cmdDatos As New SqlCommand

    ''' <summary>
    ''' The trailing space after the procedure name lets an argument be appended directly to build
    ''' the full EXEC command text.
    ''' </summary>
    Dim strIncFolio As String = "EXEC dbo.sp_FolioOco "
    Dim cmdFolio As New SqlCommand

    Dim cmdPorIva As New SqlCommand
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlDataAdapter

    Dim dapIns As New SqlDataAdapter
    Dim cmdIns As New SqlCommand
    Dim dasIns As New DataSet

    Dim cmdIva As New SqlCommand
    Dim dasIva As New DataSet
    Dim dapIva As New SqlDataAdapter

    Dim claRegSeg As New claseRegistraSeguridad
#End Region

End Class
End Namespace
