' Stand-in for the Crystal Reports viewer (see ReportDocument.vb): a control holding one plain
' read-only grid with the lines of the report given as ReportSource (title, parameters, rows).

Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits Control

        Private objReportSource As Object
        Private ReadOnly grdReporte As New DataGridView

        Public Sub New()
            grdReporte.Dock = DockStyle.Fill
            grdReporte.ReadOnly = True
            grdReporte.AllowUserToAddRows = False
            grdReporte.AllowUserToDeleteRows = False
            grdReporte.RowHeadersVisible = False
            grdReporte.ColumnHeadersVisible = False
            grdReporte.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            Controls.Add(grdReporte)
        End Sub

        ''' <summary>The report shown (a ReportDocument); setting it fills the grid again.</summary>
        Public Property ReportSource() As Object
            Get
                Return objReportSource
            End Get
            Set(ByVal value As Object)
                objReportSource = value
                Mostrar()
            End Set
        End Property

        Private Sub Mostrar()
            grdReporte.Rows.Clear()
            grdReporte.Columns.Clear()
            Dim rpt As ReportDocument = TryCast(objReportSource, ReportDocument)
            If rpt Is Nothing Then Exit Sub
            Dim lstRen As List(Of String()) = rpt.Renglones()
            Dim intCol As Integer = 1
            For Each strCeldas As String() In lstRen
                intCol = Math.Max(intCol, strCeldas.Length)
            Next
            For intC As Integer = 1 To intCol
                grdReporte.Columns.Add("c" & intC.ToString, "")
            Next
            For Each strCeldas As String() In lstRen
                grdReporte.Rows.Add(strCeldas)
            Next
        End Sub
    End Class

End Namespace
