' Stand-in for the Crystal Reports engine, which cannot be had here. It lays out nothing: a report
' is its title, its parameter values and the rows of its data source. The viewer
' (CrystalReportViewer.vb) shows them in a plain read-only grid and ExportToDisk writes the same
' lines as plain text, tab between columns, to the file it is given, whatever format is asked for.
' Only the members the program calls are here.

Imports System.ComponentModel
Imports System.IO
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>A report: title, parameters (made as they are first named or reached by position) and data.</summary>
    Public Class ReportDocument
        Inherits Component

        Private ReadOnly objSummaryInfo As New SummaryInfo
        Private ReadOnly objDataDefinition As New DataDefinition
        Private ReadOnly objReportDefinition As New ReportDefinition
        Private davDatos As DataView

        Public ReadOnly Property SummaryInfo() As SummaryInfo
            Get
                Return objSummaryInfo
            End Get
        End Property

        Public ReadOnly Property DataDefinition() As DataDefinition
            Get
                Return objDataDefinition
            End Get
        End Property

        Public ReadOnly Property ReportDefinition() As ReportDefinition
            Get
                Return objReportDefinition
            End Get
        End Property

        ''' <summary>Takes a DataView, DataTable or DataSet (its first table); the rows are read when shown.</summary>
        Public Sub SetDataSource(ByVal dataSet As Object)
            If TypeOf dataSet Is DataView Then
                davDatos = DirectCast(dataSet, DataView)
            ElseIf TypeOf dataSet Is DataTable Then
                davDatos = DirectCast(dataSet, DataTable).DefaultView
            ElseIf TypeOf dataSet Is DataSet Then
                davDatos = DirectCast(dataSet, DataSet).Tables(0).DefaultView
            Else
                Throw New ArgumentException("Unsupported data source")
            End If
        End Sub

        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            DataDefinition.ParameterFields(name).Value = val
        End Sub

        Public Sub SetParameterValue(ByVal index As Integer, ByVal val As Object)
            DataDefinition.ParameterFields(index).Value = val
        End Sub

        ''' <summary>Writes the report's lines as plain text (tab between columns) to fileName.</summary>
        Public Sub ExportToDisk(ByVal formatType As ExportFormatType, ByVal fileName As String)
            Using sw As New StreamWriter(fileName, False, New System.Text.UTF8Encoding(False))
                For Each strCeldas As String() In Renglones()
                    sw.WriteLine(String.Join(vbTab, strCeldas))
                Next
            End Using
        End Sub

        ''' <summary>
        ''' What the report shows, line by line: the title; one line per parameter (name, value);
        ''' an empty line; the column names; one line per data row.
        ''' </summary>
        Friend Function Renglones() As List(Of String())
            Dim lstRen As New List(Of String())
            lstRen.Add(New String() {SummaryInfo.ReportTitle})
            For intI As Integer = 0 To DataDefinition.ParameterFields.Count - 1
                Dim objPar As IParameterField = DataDefinition.ParameterFields(intI)
                lstRen.Add(New String() {objPar.Name, Texto(objPar.Value)})
            Next
            lstRen.Add(New String() {})
            If davDatos IsNot Nothing Then
                Dim strCol(davDatos.Table.Columns.Count - 1) As String
                For intC As Integer = 0 To strCol.Length - 1
                    strCol(intC) = davDatos.Table.Columns(intC).ColumnName
                Next
                lstRen.Add(strCol)
                For Each drv As DataRowView In davDatos
                    Dim strVal(strCol.Length - 1) As String
                    For intC As Integer = 0 To strCol.Length - 1
                        strVal(intC) = Texto(drv(intC))
                    Next
                    lstRen.Add(strVal)
                Next
            End If
            Return lstRen
        End Function

        Private Shared Function Texto(ByVal objVal As Object) As String
            If objVal Is Nothing OrElse IsDBNull(objVal) Then Return ""
            Return Convert.ToString(objVal).TrimEnd()
        End Function
    End Class

    ''' <summary>Base of the typed report classes; the overridable names say which .rpt they stood for.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        Private strResourceName As String = ""
        Private bolNewGenerator As Boolean
        Private strFullResourceName As String = ""

        Public Overridable Property ResourceName() As String
            Get
                Return strResourceName
            End Get
            Set(ByVal value As String)
                strResourceName = value
            End Set
        End Property

        Public Overridable Property NewGenerator() As Boolean
            Get
                Return bolNewGenerator
            End Get
            Set(ByVal value As Boolean)
                bolNewGenerator = value
            End Set
        End Property

        Public Overridable Property FullResourceName() As String
            Get
                Return strFullResourceName
            End Get
            Set(ByVal value As String)
                strFullResourceName = value
            End Set
        End Property
    End Class

    Public Class SummaryInfo
        Public Property ReportTitle() As String = ""
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields() As New ParameterFieldDefinitions
    End Class

    ''' <summary>Parameters in the order they were first reached; a name or position not yet there is added.</summary>
    Public Class ParameterFieldDefinitions
        Private ReadOnly lstPar As New List(Of ParameterFieldDefinition)

        Public ReadOnly Property Count() As Integer
            Get
                Return lstPar.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ParameterFieldDefinition
            Get
                Do While lstPar.Count <= index
                    lstPar.Add(New ParameterFieldDefinition(""))
                Loop
                Return lstPar(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As ParameterFieldDefinition
            Get
                For Each objPar As ParameterFieldDefinition In lstPar
                    If String.Equals(objPar.Name, name, StringComparison.OrdinalIgnoreCase) Then Return objPar
                Next
                Dim objNuevo As New ParameterFieldDefinition(name)
                lstPar.Add(objNuevo)
                Return objNuevo
            End Get
        End Property
    End Class

    Public Class ParameterFieldDefinition
        Implements IParameterField

        Private ReadOnly strName As String
        Private objValue As Object

        Friend Sub New(ByVal name As String)
            strName = name
        End Sub

        Public ReadOnly Property Name() As String Implements IParameterField.Name
            Get
                Return strName
            End Get
        End Property

        Public Property Value() As Object Implements IParameterField.Value
            Get
                Return objValue
            End Get
            Set(ByVal value As Object)
                objValue = value
            End Set
        End Property
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections() As New Sections
    End Class

    ''' <summary>Sections reached by position (Section1 is 0); each is made when first reached.</summary>
    Public Class Sections
        Private ReadOnly lstSec As New List(Of Section)

        Default Public ReadOnly Property Item(ByVal index As Integer) As Section
            Get
                Do While lstSec.Count <= index
                    lstSec.Add(New Section("Section" & (lstSec.Count + 1).ToString))
                Loop
                Return lstSec(index)
            End Get
        End Property
    End Class

    Public Class Section
        Private ReadOnly strName As String

        Friend Sub New(ByVal name As String)
            strName = name
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return strName
            End Get
        End Property
    End Class

End Namespace
