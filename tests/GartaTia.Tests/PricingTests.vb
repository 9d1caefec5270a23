Imports GartaTia

Public Class PricingTests
    ''' <summary>The texts of a pricing form's lines below its headers, one string a line.</summary>
    Friend Shared Function Lines(ByVal panel As Panel) As String()
        ' Labels at Top 45 or below are line text. Labels sharing a Top are one line, with lines
        ' sorted top to bottom and labels left to right, joined by spaces. For example, 川芎, 0.06,
        ' 10g and 0.6 at one Top give "川芎 0.06 10g 0.6".
        Return panel.Controls.OfType(Of Label).Where(Function(l) l.Top >= 45).GroupBy(Function(l) l.Top).OrderBy(Function(g) g.Key) _
            .Select(Function(g) String.Join(" ", g.OrderBy(Function(l) l.Left).Select(Function(l) l.Text))).ToArray()
    End Function

    <Fact>
    Public Sub HerbPricingShowsEachHerbsAmountAndTheTotal()
        Dim id As String = ReportTests.FinishedCase(AppNames.standard, "川芎 10g，白芷 10g，羌活 6g，无价草 5g")
        Dim fm As New frmCash With {.BinglId = id, .IsSureClosed = False}
        fm.Show()
        ' Each amount is price times weight: 0.06×10=0.6, 0.04×10=0.4, 0.12×6=0.72. These sum to
        ' 1.72 a dose, and times JiLiang 7 the total is 12.04. 无价草 gets no line.
        Assert.Equal({"川芎 0.06 10g 0.6", "白芷 0.04 10g 0.4", "羌活 0.12 6g 0.72", "每剂价格：1.72 元", "总价：1.72 * 7 = 12.04 元"}, Lines(fm.Panel1))
        fm.Close()
        ' A case deleted since its report opened leaves only the headers, as a null prescription does.
        Dim rp As frmReport = ReportTests.OpenReport(id)
        ' The case is deleted after the report opened, so pricing is asked for an id that no
        ' longer exists.
        Call New BinglDataAdapter(id).DelBingl()
        Raise(rp.LinkLabel3, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(rp.LinkLabel3.Links(0)))
        fm = Application.OpenForms.OfType(Of frmCash).Single()
        Assert.Empty(Lines(fm.Panel1))
        fm.Dispose()
        rp.MdiParent.Dispose()
    End Sub

    <Fact>
    Public Sub DrugPricingShowsEachDrugsAmountAndTheTotal()
        UseStyle(AppNames.westmedicine)
        Dim fm As New frmWCash With {.IsSureClosed = False, .chufang = "对乙酰氨基酚片 0.5g，阿莫西林胶囊 0.5g" & vbCrLf & "未列药 1g，美托洛尔片 0.025g"}
        fm.Show()
        ' 0.2×0.5=0.1, 1×0.5=0.5 and 8×0.025=0.2 give 0.8. 未列药 has no line, and the drug after the
        ' line break is still priced.
        Assert.Equal({"对乙酰氨基酚片 0.2 0.5g 0.1", "阿莫西林胶囊 1 0.5g 0.5", "美托洛尔片 8 0.025g 0.2", "合计：0.8 元"}, Lines(fm.Panel1))
        fm.Close()
    End Sub
End Class
