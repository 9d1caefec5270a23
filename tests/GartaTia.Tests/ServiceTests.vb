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
End Class
