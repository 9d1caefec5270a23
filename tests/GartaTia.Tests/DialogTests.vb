Imports GartaTia

Public Class DialogTests
    <Fact>
    Public Sub MessageBoxAnswersOkAndCancel()
        WhenDialog(Of frmMsg)(Sub(f) f.BtnOk.PerformClick())
        ' CFMsgBox is True only for OK; Cancel and closing the box both give False.
        Assert.True(CFMsgBox("确认？", MessageBoxButtons.OKCancel))
        WhenDialog(Of frmMsg)(Sub(f) f.BtnCancel.PerformClick())
        Assert.False(CFMsgBox("确认？", MessageBoxButtons.OKCancel))
        WhenDialog(Of frmMsg)(Sub(f) f.Close())
        Assert.False(CFMsgBox("确认？", MessageBoxButtons.OKCancel))
    End Sub

    <Fact>
    Public Sub ClosingATemplateWindowAsksAndCancelKeepsIt()
        Dim fm As New FormTemplate With {.Text = "报告"}
        fm.Show()
        WhenDialog(Of frmMsg)(Sub(f) f.BtnCancel.PerformClick())
        ' Closing the shown template window asks first: Cancel keeps it visible and undisposed, OK
        ' closes and disposes it.
        fm.Close()
        Assert.False(fm.IsDisposed)
        Assert.True(fm.Visible)
        WhenDialog(Of frmMsg)(Sub(f) f.BtnOk.PerformClick())
        fm.Close()
        Assert.True(fm.IsDisposed)
    End Sub
End Class
