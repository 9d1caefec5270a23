' Crystal Reports stand-in: a plain renderer of a text layout, for the members frmReport uses.
' A layout file (Bingl.rpt, wBingl.rpt in the style folders) is plain text: lines starting with "#"
' are comments, a line "[page]" starts a page, and on every other line {ReportTitle}, {ReportAuthor}
' and {field} (or {field:format}) are replaced by the summary info and the data row's fields.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Global.CrystalDecisions.CrystalReports.Engine
    Public Class SummaryInfo
        Public Property ReportTitle As String = ""
        Public Property ReportAuthor As String = ""
    End Class

    Public Class ReportDocument
        Public ReadOnly Property SummaryInfo As New SummaryInfo
        Private layout As New List(Of List(Of String))
        Private data As DataTable

        ''' <summary>Reads the layout; a missing file fails, as Crystal's Load does.</summary>
        Public Sub Load(ByVal file As String)
            If Not IO.File.Exists(file) Then Throw New FileNotFoundException("报表文件不存在：" & file, file)
            layout.Clear()
            For Each line As String In IO.File.ReadAllLines(file)
                If line.StartsWith("#") Then Continue For
                If line.Trim() = "[page]" OrElse layout.Count = 0 Then layout.Add(New List(Of String))
                If line.Trim() <> "[page]" Then layout(layout.Count - 1).Add(line)
            Next
        End Sub

        Public Sub SetDataSource(ByVal dt As DataTable)
            data = dt
        End Sub

        ''' <summary>Lets go of the layout and the data, as Crystal's Close releases the report.</summary>
        Public Sub Close()
            layout.Clear()
            data = Nothing
        End Sub

        Public Sub Dispose()
            Close()
        End Sub

        ''' <summary>The text of each page, filled from the first data row.</summary>
        Friend Function RenderPages() As List(Of String)
            Dim pages As New List(Of String)
            For Each page As List(Of String) In layout
                pages.Add(Regex.Replace(String.Join(vbCrLf, page), "\{(\w+)(?::([^}]*))?\}", AddressOf FieldText))
            Next
            Return pages
        End Function

        Private Function FieldText(ByVal m As Match) As String
            Dim name As String = m.Groups(1).Value
            If name = "ReportTitle" Then Return SummaryInfo.ReportTitle
            If name = "ReportAuthor" Then Return SummaryInfo.ReportAuthor
            If data Is Nothing OrElse Not data.Columns.Contains(name) Then Throw New ArgumentException("报表字段不存在：" & name)
            If data.Rows.Count = 0 Then Return ""
            Dim v As Object = data.Rows(0)(name)
            If v Is DBNull.Value Then Return ""
            If m.Groups(2).Success AndAlso TypeOf v Is IFormattable Then Return DirectCast(v, IFormattable).ToString(m.Groups(2).Value, Nothing)
            Return v.ToString()
        End Function
    End Class
End Namespace

' frmReport imports these namespaces but uses nothing from them.
Namespace Global.CrystalDecisions.Shared
    Friend Module Unused
    End Module
End Namespace
Namespace Global.CrystalDecisions.ReportSource
    Friend Module Unused
    End Module
End Namespace

Namespace Global.CrystalDecisions.Windows.Forms
    Public Class NavigateEventArgs
        Inherits EventArgs
    End Class
    Public Delegate Sub NavigateEventHandler(ByVal source As Object, ByVal e As NavigateEventArgs)

    ''' <summary>Shows one page of the report at a time; Text holds the page shown.</summary>
    Public Class CrystalReportViewer
        Inherits Control
        Public Event Navigate As NavigateEventHandler
        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property ShowCloseButton As Boolean
        Public Property ShowGotoPageButton As Boolean
        Public Property ShowGroupTreeButton As Boolean
        Private mSource As Object
        Private pages As New List(Of String)
        Private current As Integer

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Property ReportSource As Object
            Get
                Return mSource
            End Get
            Set(ByVal value As Object)
                mSource = value
                Dim doc As CrystalReports.Engine.ReportDocument = TryCast(value, CrystalReports.Engine.ReportDocument)
                pages = If(doc Is Nothing, New List(Of String), doc.RenderPages())
                ShowPage(If(pages.Count > 0, 1, 0))
            End Set
        End Property

        Public ReadOnly Property ViewCount As Integer
            Get
                Return If(pages.Count > 0, 1, 0)
            End Get
        End Property

        Public Function GetCurrentPageNumber() As Integer
            Return current
        End Function

        Public Sub ShowNextPage()
            If current < pages.Count Then ShowPage(current + 1)
        End Sub

        Public Sub ShowPreviousPage()
            If current > 1 Then ShowPage(current - 1)
        End Sub

        Private Sub ShowPage(ByVal n As Integer)
            Dim moved As Boolean = current <> n
            current = n
            Text = If(n > 0, pages(n - 1), "")
            Invalidate()
            If moved AndAlso n > 0 Then RaiseEvent Navigate(Me, New NavigateEventArgs)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.Clear(Color.White)
            TextRenderer.DrawText(e.Graphics, Text, Font, New Rectangle(20, 20, Width - 40, Height - 40), Color.Black, TextFormatFlags.WordBreak)
        End Sub
    End Class
End Namespace
