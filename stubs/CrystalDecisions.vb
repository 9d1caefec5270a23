' PLACEHOLDER: replaced by the Crystal Reports stand-in.
Namespace Global.CrystalDecisions.CrystalReports.Engine
    Public Class SummaryInfo
        Public ReportTitle As String
        Public ReportAuthor As String
    End Class
    Public Class ReportDocument
        Public SummaryInfo As New SummaryInfo
        Public Sub Load(ByVal file As String)
        End Sub
        Public Sub SetDataSource(ByVal dt As System.Data.DataTable)
        End Sub
    End Class
End Namespace
Namespace Global.CrystalDecisions.Shared
    Friend Class Placeholder
    End Class
End Namespace
Namespace Global.CrystalDecisions.ReportSource
    Friend Class Placeholder
    End Class
End Namespace
Namespace Global.CrystalDecisions.Windows.Forms
    Public Class NavigateEventArgs
        Inherits System.EventArgs
    End Class
    Public Delegate Sub NavigateEventHandler(ByVal source As Object, ByVal e As NavigateEventArgs)
    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.Control
        Public Event Navigate As NavigateEventHandler
        Public ActiveViewIndex As Integer
        Public DisplayGroupTree, ShowCloseButton, ShowGotoPageButton, ShowGroupTreeButton As Boolean
        Public ReportSource As Object
        Public ViewCount As Integer
        Public Function GetCurrentPageNumber() As Integer
            Return 1
        End Function
        Public Sub ShowNextPage()
        End Sub
        Public Sub ShowPreviousPage()
        End Sub
    End Class
End Namespace
