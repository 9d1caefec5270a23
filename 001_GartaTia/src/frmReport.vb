' Shows one patient entry in a Crystal Reports viewer and links to follow-up forms. OpenReport
' loads the edition's report template and reads table huanze through the shared connection cn: the
' row whose id is BinglId, or all rows when BinglId is empty. It adds a computed summary column,
' binds the table to the viewer and keeps the prescription text in chufang for the cash form.
' Closing frmModifyCF with a different id reruns OpenReport, and two picture boxes page through
' the report and hide themselves at either end.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Configuration

Partial Public Class frmReport

    Public Sub New(Optional ByVal strWhere As String = "")
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

    End Sub

    ''' <summary>
    ''' Prescription text of the first loaded row, set by OpenReport and handed to frmWCash in the
    ''' westmedicine edition.
    ''' </summary>
    Dim chufang As String = ""
    Public BinglId As String
    Private WithEvents oRpt As ReportDocument
    ''' <summary>
    ''' Last page number, known only after a next-page click fails to advance; the starting value 1
    ''' means it is not yet found.
    ''' </summary>
    Private pages As Short = 1

    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 5
        Me.Height = Me.ParentForm.Height - 120
        ' The standard edition starts without the next-page button.
        If formstyle = AppNames.standard Then
            PictureBox3.Visible = False
        End If
        OpenReport()
    End Sub

    Public Sub OpenReport()
        ' Any error below jumps to L0; on success execution also falls through to L0 with
        ' Err.Number 0, so the handler acts only on failure.
        On Error GoTo L0
        Dim ds As New DataSet()
        Dim col As DataColumn
        Dim da As New OleDb.OleDbDataAdapter

        ' The report opened before is closed and released.
        If Not oRpt Is Nothing Then
            oRpt.Close()
            oRpt.Dispose()
        End If
        oRpt = New ReportDocument()
        Select Case formstyle
            Case AppNames.standard
                oRpt.Load(AppResPath & "\Bingl.rpt")
            Case AppNames.westmedicine
                oRpt.Load(AppResPath & "\wBingl.rpt")
        End Select
        If cn.State = ConnectionState.Closed Then
            cn.Open()
        End If
        If BinglId <> "" Then
            da.SelectCommand = New OleDbCommand("SELECT * FROM huanze where id = ?", cn)
            ' A non-numeric BinglId makes CInt fail, which lands in the L0 handler.
            da.SelectCommand.Parameters.Add("id", OleDbType.Integer).Value = CInt(BinglId)
        Else
            da.SelectCommand = New OleDbCommand("SELECT * FROM huanze ", cn)
        End If
        da.Fill(ds)
        col = New DataColumn("simp_bl", GetType(System.String))
        col.MaxLength = 512
        ds.Tables(0).Columns.Add(col)
        ' Only the first row gets the summary; with an empty BinglId all rows load but the rest
        ' keep a null simp_bl, and an empty result makes Rows(0) fail into the handler.
        ds.Tables(0).Rows(0).Item("simp_bl") = GetBinglSummary(BinglId)
        Dim temp As Object
        oRpt.SetDataSource(ds.Tables(0))
        temp = ds.Tables(0).Rows(0).Item("chufang")
        ' A null prescription leaves chufang empty.
        If Not temp Is System.DBNull.Value Then
            chufang = temp.ToString
        Else
            chufang = ""
        End If

        ' Get returns Nothing when the UnitName key is missing, which gives a blank title.
        Dim strTitle As String = ConfigurationSettings.AppSettings.Get("UnitName")

        If Not strTitle Is Nothing Then
            oRpt.SummaryInfo.ReportTitle = strTitle & "(北京华康名医指定使用单位)"

        Else
            oRpt.SummaryInfo.ReportTitle = ""
        End If

        oRpt.SummaryInfo.ReportAuthor = GetContactInfo()
        CrystalReportViewer1.ReportSource = oRpt
        ' The DataSet already holds the rows, so the connection can close once the viewer has its
        ' source.
        cn.Close()
L0:
        If Err.Number <> 0 Then
            CFMsgBox("打开报告失败，导致该错误可能的原因是：" & Err.Description, MessageBoxButtons.OK)
            If Not cn Is Nothing Then
                If cn.State = ConnectionState.Open Then
                    cn.Close()
                End If
            End If
        End If
    End Sub

    Private Sub frmReport_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Not oRpt Is Nothing Then
            oRpt.Close()
            oRpt.Dispose()
        End If
    End Sub

    Private WithEvents fmChufang As frmModifyCF
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        fmChufang = New frmModifyCF
        fmChufang.BinglId = BinglId
        fmChufang.Show()
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Dim fmCFCash As frmCash
        Dim fmCash As frmWCash
        ' The standard edition's cash form looks the record up by id, while the westmedicine one
        ' receives the prescription text OpenReport captured.
        Select Case formstyle
            Case AppNames.standard
                fmCFCash = New frmCash
                fmCFCash.BinglId = BinglId
                fmCFCash.Show()
            Case AppNames.westmedicine
                fmCash = New frmWCash
                fmCash.chufang = chufang
                fmCash.Show()
        End Select
    End Sub

    Private Sub fmChufang_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fmChufang.Closed
        ' The report reloads only when the editor ends with a different id; edits to the same
        ' record leave the shown report as it was.
        If fmChufang.BinglId <> BinglId Then
            BinglId = fmChufang.BinglId
            OpenReport()
        End If
    End Sub


    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        fmChufang = New frmModifyCF
        fmChufang.BinglId = BinglId
        fmChufang.Show()
    End Sub

    Private Sub CrystalReportViewer1_Navigate(ByVal source As Object, ByVal e As CrystalDecisions.Windows.Forms.NavigateEventArgs) Handles CrystalReportViewer1.Navigate

    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        MessageBox.Show(CStr(CrystalReportViewer1.ViewCount))
    End Sub
    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        ' ShowNextPage does not move past the last page, so an unchanged page number after it
        ' means the end was reached; with three pages, the click made on page 3 records pages = 3.
        Dim page As Short = CrystalReportViewer1.GetCurrentPageNumber()
        CrystalReportViewer1.ShowNextPage()
        If page = CrystalReportViewer1.GetCurrentPageNumber Then
            pages = page
            PictureBox3.Visible = False
        End If

        ' Once a count above 1 is recorded, reaching that page hides the button without the extra
        ' click.
        If pages > 1 And CrystalReportViewer1.GetCurrentPageNumber = pages Then
            PictureBox3.Visible = False
        End If
        PictureBox2.Visible = True
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        If CrystalReportViewer1.GetCurrentPageNumber > 1 Then
            CrystalReportViewer1.ShowPreviousPage()
        End If
        ' Reaching page 1 hides the previous button, and the next button is shown again because
        ' the viewer is no longer on the last page.
        If CrystalReportViewer1.GetCurrentPageNumber = 1 Then
            PictureBox2.Visible = False
        End If
        PictureBox3.Visible = True
    End Sub

End Class
