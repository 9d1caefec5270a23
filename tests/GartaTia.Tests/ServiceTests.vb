Imports GartaTia

''' <summary>
''' The client's calls to the prescription service, answered by the stand-in (TestEnv.StartService).
''' Accounts in stubs/ChufangServer/data: demo / 123456 (balance 200), poor / 654321 (balance 5).
''' </summary>
Public Class ServiceTests
    <Fact>
    Public Sub LogonRefusedThenAccepted()
        StartService()
        curUserID = ""
        Dim refusal As String = Nothing, userAfterRefusal As String = Nothing
        WhenDialog(Of frmLogon)(Sub(f)
                                    f.txtUser.Text = "demo"
                                    f.txtPsw.Text = "000000"
                                    f.BtnOk.PerformClick()
                                    refusal = f.labInfo.Text
                                    userAfterRefusal = curUserID
                                    f.txtPsw.Text = "123456"
                                    f.BtnOk.PerformClick()
                                    f.Close()
                                End Sub)
        Dim fm As New frmLogon
        fm.ShowDialog()
        Assert.Equal("", userAfterRefusal)
        Assert.Contains("错误", refusal)
        Assert.Equal("demo", curUserID)
    End Sub

    <Fact>
    Public Sub FeesShowBalanceAndChargesInRange()
        StartService()
        curUserID = "poor"
        Dim fm As New frmMuch With {.IsSureColsed = False}
        fm.Show()
        fm.txtMoneyFrom.Value = New Date(2026, 11, 1)
        fm.txtMoneyTo.Value = New Date(2026, 11, 30)
        fm.BtnSearch.PerformClick()
        Assert.Equal("5", fm.lableft.Text)
        Assert.Equal(1, fm.lvMoney.Items.Count)
        Assert.Equal({"2026-11-05", "10:00:00", "30", "处方：赵六"}, fm.lvMoney.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
        fm.Close()
    End Sub

    <Fact>
    Public Sub AccompanyingSymptomsFollowTheCollectedOnes()
        StartService()
        Dim fm As New frmselzs
        formstyle = AppNames.standard
        fm.CaseItemLists.Add("头痛")
        Assert.Equal({"头晕", "恶心", "失眠"}, ListedWith(fm, "头晕"))
        formstyle = AppNames.westmedicine
        fm.CaseItemLists.Add("恶心")
        Assert.Equal({"呕吐", "颈项强痛"}, ListedWith(fm, "呕吐"))
        formstyle = AppNames.standard
    End Sub

    ''' <summary>ListWith once the loading thread has refilled it, starting with first.</summary>
    Private Shared Function ListedWith(ByVal fm As frmselzs, ByVal first As String) As String()
        Dim until As Date = Now.AddSeconds(10)
        Do While (fm.ListWith.Items.Count = 0 OrElse fm.ListWith.Items(0).ToString() <> first) AndAlso Now < until
            Threading.Thread.Sleep(50)
        Loop
        Threading.Thread.Sleep(200)
        Return fm.ListWith.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
    End Function
End Class
