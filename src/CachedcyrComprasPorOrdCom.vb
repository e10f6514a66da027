' Supplies a cache-aware factory for the cyrComprasPorOrdCom report: the component answers the
' ICachedReport questions with fixed values and creates a new report on each CreateReport call.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Namespace SelraRix
<Global.System.Drawing.ToolboxBitmapAttribute(GetType(ExportOptions), "report.bmp")> _
Public Class CachedcyrComprasPorOrdCom
    Inherits Component
    Implements ICachedReport

    ''' <summary>
    ''' The getter is fixed at True and assigning a value changes nothing; the two properties below
    ''' follow the same pattern with their own constants.
    ''' </summary>
    Public Overridable Property IsCacheable() As Boolean Implements ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property CacheTimeOut() As TimeSpan Implements ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument Implements ICachedReport.CreateReport
        Dim rpt As New cyrComprasPorOrdCom
        ' Hands this component's Site to the new report so both belong to the same container; an
        ' unsited component passes Nothing.
        rpt.Site = Site
        Return rpt
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As RequestContext) As String _
    Implements ICachedReport.GetCustomizedCacheKey
        ' No customized key is built and request is never read, so the result is Nothing for every
        ' request.
        Dim key As String = Nothing

        Return key
    End Function

End Class
End Namespace
