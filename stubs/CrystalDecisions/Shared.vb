' Stand-in for the Crystal Reports shared types (see ReportDocument.vb): only what the program names.

Namespace CrystalDecisions.Shared

    ''' <summary>A report parameter: its name and the value given to it.</summary>
    Public Interface IParameterField
        ReadOnly Property Name() As String
        Property Value() As Object
    End Interface

    Public Enum ExportFormatType
        NoFormat = 0
        CrystalReport = 1
        RichText = 2
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
        HTML32 = 6
        HTML40 = 7
    End Enum

    ''' <summary>Named only for the toolbox picture of the Cached* report components.</summary>
    Public Class ExportOptions
    End Class

    ''' <summary>The request a cached report is asked for; nothing is read from it.</summary>
    Public Class RequestContext
    End Class

End Namespace
