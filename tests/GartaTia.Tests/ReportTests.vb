Imports System.Reflection
Imports GartaTia

Public Class ReportTests
    ''' <summary>
    ''' A new case in the style, finished with the prescription as the service's answer is saved
    ''' (BinglDataAdapter.SaveServiceInfo); returns its id.
    ''' </summary>
    Friend Shared Function FinishedCase(ByVal style As AppNames, ByVal recipe As String) As String
        ' UseStyle copies a fresh bingl.db on each call, so every case built here starts in an
        ' empty database.
        UseStyle(style)
        Dim p As New oblavik.PatientInfo With {.BinglCode = "B002", .FullName = "张三", .Gender = "男", .Wet = 40,
            .Birthday = #1986-03-02#, .BornAddr = "北京", .Address = "示例路2号", .Postcode = "100010", .Telephone = "",
            .body_mainzs = "头痛", .body_nextzs = "发热", .WeiShu = 0, .JiLiang = 7, .jjz = "", .filter = "", .DrName = "王医生",
            .JZDate = #2026-12-01 09:30:00#}
        ' SaveBaseInfo returns the new id, which the second adapter is constructed with so that
        ' SaveServiceInfo updates the same record.
        Dim id As String = New BinglDataAdapter().SaveBaseInfo(p)
        ' The service's results are placed on the same PatientInfo before it is saved a second
        ' time.
        p.Recipe = recipe
        p.Bianz = "风邪上扰"
        p.XYZD = "J06.9"
        p.XYZDName = "急性上呼吸道感染"
        Call New BinglDataAdapter(id).SaveServiceInfo(p)
        Return id
    End Function

    ''' <summary>The report window as the case library opens it, in an MDI main window.</summary>
    Friend Shared Function OpenReport(ByVal id As String) As frmReport
        ' The host is an MDI container because the report is a child window. Tests dispose
        ' rp.MdiParent to close both.
        Dim host As New Form With {.IsMdiContainer = True, .Height = 700}
        host.Show()
        Dim rp As New frmReport With {.BinglId = id, .MdiParent = host}
        rp.Show()
        Return rp
    End Function

    <Fact>
    Public Sub CrystalReportShowsTheCaseAndStepsItsPages()
        Dim id As String = FinishedCase(AppNames.westmedicine, "对乙酰氨基酚片 0.5g，布洛芬缓释胶囊 0.3g")
        Dim rp As frmReport = OpenReport(id)
        Dim v As CrystalDecisions.Windows.Forms.CrystalReportViewer = rp.CrystalReportViewer1
        ' The viewer opens on page 1, which holds the patient and diagnosis; the prescription is
        ' on page 2.
        Assert.Equal(1, v.GetCurrentPageNumber())
        Assert.Contains("示例诊所(北京华康名医指定使用单位)", v.Text)
        Assert.Contains("姓名：张三    性别：男    体重：40    出生日期：1986-03-02", v.Text)
        Assert.Contains("病情摘要：头痛,发热", v.Text)
        Assert.Contains("诊断：急性上呼吸道感染", v.Text)
        ' PictureBox3 steps forward and PictureBox2 steps back.
        Raise(rp.PictureBox3, "OnClick", EventArgs.Empty)
        Assert.Equal(2, v.GetCurrentPageNumber())
        Assert.Contains("对乙酰氨基酚片 0.5g，布洛芬缓释胶囊 0.3g", v.Text)
        Assert.Contains("联系人：王医生", v.Text)
        ' There is no third page: the next arrow hides.
        Raise(rp.PictureBox3, "OnClick", EventArgs.Empty)
        Assert.Equal(2, v.GetCurrentPageNumber())
        Assert.False(rp.PictureBox3.Visible)
        Raise(rp.PictureBox2, "OnClick", EventArgs.Empty)
        Assert.Equal(1, v.GetCurrentPageNumber())
        Assert.False(rp.PictureBox2.Visible)
        Assert.True(rp.PictureBox3.Visible)
        rp.MdiParent.Dispose()
    End Sub

    <Fact>
    Public Sub HtmlReportFillsTheTemplateWithTheCase()
        Dim id As String = FinishedCase(AppNames.standard, "川芎 10g，白芷 10g，羌活 6g")
        Dim report As New clsReport With {.BinglId = id}
        ' OpenReport writes report.html into AppResPath, which is read back below.
        report.OpenReport()
        Dim html As String = File.ReadAllText(AppResPath & "\report.html")
        Assert.Contains("<td>姓名</td><td>张三</td>", html)
        Assert.Contains("<td>辨证</td><td colspan=""3"">风邪上扰</td>", html)
        Assert.Contains("川芎 10g，白芷 10g，羌活 6g", html)
        Assert.Contains("<h2>示例诊所</h2>", html)
        Assert.Contains("联系人：王医生", html)
        Assert.DoesNotContain("@", html)
    End Sub

    <Fact>
    Public Sub ModifiedPrescriptionIsANewRecordTheReportReopensOn()
        Dim id As String = FinishedCase(AppNames.standard, "川芎 10g，白芷 10g，羌活 6g")
        Dim rp As frmReport = OpenReport(id)
        ' LinkLabel2 opens frmModifyCF with the current prescription.
        Raise(rp.LinkLabel2, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(rp.LinkLabel2.Links(0)))
        Dim md As frmModifyCF = Application.OpenForms.OfType(Of frmModifyCF).Single()
        Assert.Equal("川芎 10g，白芷 10g，羌活 6g", md.txtChufang.Text)
        md.txtChufang.Text = "川芎 12g，白芷 10g"
        ' The answerer is armed before OK because the confirming frmMsg is modal and would
        ' otherwise block the click.
        WhenDialog(Of frmMsg)(Sub(f) f.BtnOk.PerformClick())
        md.BtnOk.PerformClick()
        ' The modified prescription is saved as a new record with BinglModified status. The
        ' original record keeps its prescription, and the report switches to the new id.
        Assert.NotEqual(id, rp.BinglId)
        Assert.Equal("川芎 12g，白芷 10g", New BinglDataAdapter(rp.BinglId).GetChufang())
        Assert.Equal(CStr(BinglStatus.BinglModified), New BinglDataAdapter(rp.BinglId).GetStatus())
        Assert.Equal("川芎 10g，白芷 10g，羌活 6g", New BinglDataAdapter(id).GetChufang())
        Assert.Contains("川芎 12g，白芷 10g", rp.CrystalReportViewer1.Text)
        ' A save that fails (the case was deleted meanwhile) is reported, and the report stays.
        Dim shownId As String = rp.BinglId
        ' Deleting the shown record makes the next save fail.
        Call New BinglDataAdapter(shownId).DelBingl()
        Raise(rp.LinkLabel2, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(rp.LinkLabel2.Links(0)))
        md = Application.OpenForms.OfType(Of frmModifyCF).Single()
        md.IsSureClosed = False
        md.txtChufang.Text = "川芎 15g"
        Dim shown As String = Nothing
        ' The message text is captured before OK dismisses it, so the failure can be checked after
        ' the modal loop ends.
        Dim answer As Timer = WhenDialog(Of frmMsg)(Sub(f)
                                                         shown = f.labMsg.Text
                                                         f.BtnOk.PerformClick()
                                                     End Sub)
        md.BtnOk.PerformClick()
        ' Stopping the timer keeps it from answering a later window if no frmMsg appeared.
        answer.Stop()
        Assert.StartsWith("保存处方失败", shown)
        ' After the failure the report keeps the id it showed.
        Assert.Equal(shownId, rp.BinglId)
        rp.MdiParent.Dispose()
    End Sub
End Class
