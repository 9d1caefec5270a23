Imports GartaTia

Public Class PricingTests
    ''' <summary>The texts of a pricing form's lines below its headers, one string a line.</summary>
    Friend Shared Function Lines(ByVal panel As Panel) As String()
        Return panel.Controls.OfType(Of Label).Where(Function(l) l.Top >= 45).GroupBy(Function(l) l.Top).OrderBy(Function(g) g.Key) _
            .Select(Function(g) String.Join(" ", g.OrderBy(Function(l) l.Left).Select(Function(l) l.Text))).ToArray()
    End Function

    <Fact>
    Public Sub DrugPricingShowsEachDrugsAmountAndTheTotal()
        formstyle = AppNames.westmedicine
        AppResPath = Application.StartupPath & "\westmedicine"
        Dim fm As New frmWCash With {.chufang = "对乙酰氨基酚片 0.5g，阿莫西林胶囊 0.5g" & vbCrLf & "未列药 1g，美托洛尔片 0.025g"}
        fm.Show()
        Assert.Equal({"对乙酰氨基酚片 0.2 0.5g 0.1", "阿莫西林胶囊 1 0.5g 0.5", "美托洛尔片 8 0.025g 0.2", "合计：0.8 元"}, Lines(fm.Panel1))
        fm.IsSureColsed = False
        fm.Close()
    End Sub
End Class
