Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Security.Cryptography
Imports System.Net.Mail

Namespace SelraRix
Partial Public Class frmOrd_ManBorOrdCom
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only when Dispose is called from code, so the owned components are
        ' released here; on the finalizer path only the base form cleans up, because other managed
        ' objects may already be gone.
        If disposing Then
            ' components stays Nothing when the designer created no components, so this check
            ' keeps Dispose from throwing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs whether or not disposing is True, so the base form always releases its window
        ' handle; it must stay last so the child components go first.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region

#Region " Declaraciones "

    '* Variables de Conexiones ADO
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each connection is a separate object created with the form and has no connection string yet;
    ''' all of them are meant for the operational database, and one being open does not tie up the
    ''' others.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpeCdx2 As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpeAge As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpeAud As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpeSfa As New SqlConnection 'siempre la BD operativa
    Dim cnnBDCntFolio As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpeCoc As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpePrv As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpeCom As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpeDoc As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpeCdx As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpeCdxIns As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpePorIva As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpeIva As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpeAlm As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpeCiu As New SqlConnection 'siempre la BD operativa
    Dim cnnBDOpeFec As New SqlConnection 'siempre la BD operativa

    Dim claImpTxt As New claseImporteAtexto 'para convertir importe numerico a texto

    '* Variables comando
    '* Variables de Comandos ADO
    Dim cmdSum As New SqlCommand 'para actualizar los "sums()"
    'para recuperar las fechas
    Dim dapFec As New SqlDataAdapter
    Dim dasFec As New DataSet
    ''' <summary>
    ''' WithEvents lets a Handles clause subscribe to this command's events; if the field gets a new
    ''' command, the handlers move to the new object.
    ''' </summary>
    Dim WithEvents cmdFec As New SqlCommand
    Dim davFec As New DataView
    Dim datFec As New DataTable
    'Fin para recuperar las fechas
    'para recuperar Insumos 
    Dim dapIns As New SqlDataAdapter
    Dim cmdIns As New SqlCommand
    Dim dasIns As New DataSet
    'Fin para recuperar Insumos


    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim cmdCdx As New SqlCommand

    '************************************************************************
    Dim dapCdx2 As New SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim cmdCdx2 As New SqlCommand
    Dim davCdx2 As New DataView
    '*******************************************************************
    'para controlar la trayectoria de los cortes
    Dim davCoc As New DataView
    Dim dapCoc As New SqlDataAdapter
    Dim dasCoc As New DataSet
    Dim datCoc As New DataTable
    Dim cmdCoc As New SqlCommand
    Dim davAud As New DataView
    Dim dapAud As New SqlDataAdapter
    Dim dasAud As New DataSet
    Dim datAud As New DataTable
    Dim cmdAud As New SqlCommand
    Dim davCdxIns As New DataView
    Dim dapCdxIns As New SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim datCdxIns As New DataTable
    Dim cmdCdxIns As New SqlCommand
    'Esto es para obtener los nombres de Almacnes
    Dim dapAlm As New SqlDataAdapter
    Dim cmdAlm As New SqlCommand
    Dim dasAlm As New DataSet
    Dim cmdAge As New SqlCommand
    Dim dasAge As New DataSet
    Dim dapAge As New SqlDataAdapter
    '*********
    'para controlar la trayectoria de los documentos
    Dim davDoc As New DataView
    Dim dapDoc As New SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim datDoc As New DataTable

    'Necesario para los Insertar y actualizar el grdDoc
    Dim cmdDoc As New SqlCommand
    Dim dapDoc2 As New SqlDataAdapter
    'Para manejar la Nueva tabla de Compras
    Dim dapCompras As New SqlDataAdapter
    Dim cmdCompras As New SqlCommand
    Dim dasCompras As New DataSet
    'para recuperar las ciudades
    Dim dapCiudades As New SqlDataAdapter
    Dim cmdCiudades As New SqlCommand

    '* Para ejecutar SPs de propósito específico
    Dim cmdDatos As New SqlCommand
    Dim dapDatos As New SqlDataAdapter
    Dim cmdIva As New SqlCommand 'para insertar el iva de las compras
    Dim dasIva As New DataSet
    Dim dapIva As New SqlDataAdapter

    Dim cmdPorIva As New SqlCommand 'para actualizar el Porcentaje de Iva
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlDataAdapter 'para obtener el porcentaje de iva

    'para traer los proveedores
    Dim dapProveedores As New SqlDataAdapter
    Dim cmdProveedores As New SqlCommand
    Dim dasProveedores As New DataSet

    'Para obtener los seleccionados
    Dim dapSel As New SqlDataAdapter
    Dim cmdSel As New SqlCommand
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView

    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim dasGpo As New DataSet
    ''' <summary>
    ''' The trailing space must stay if arguments are appended, or they would run into the procedure
    ''' name.
    ''' </summary>
    Dim strIncFolio As String = "EXEC dbo.sp_FolioOco " 'comando para obtener el siguiente no. de Orden compra.

    'Para Obtener el Último Folio
    Dim cmdFolio As New SqlCommand


    ''' <summary>
    ''' In Visual Basic the bound is the last index, so this array has 11 slots, 0 through 10.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    ''' <summary>
    ''' Also 11 slots, 0 through 10, and every slot is Nothing until a CheckBox is assigned, so read
    ''' each one only after checking it.
    ''' </summary>
    Dim ctrlSel(10) As CheckBox
    ''' <summary>
    ''' strMax holds the same value as intMax, written as three-digit zero-padded text; change both
    ''' together so they stay equal.
    ''' </summary>
    Dim intMax As Integer = 10
    Dim strMax As String = "010"

    '* Carga de Forma
    Private bLoad As Boolean = True
    Private claRegSeg As New claseRegistraSeguridad
#End Region

End Class
End Namespace
