Imports System.Reflection
Imports GartaTia

Public Class ResourceTests
    ''' <summary>Hovering each toolbar and title picture swaps in its ImageList image, and leaving swaps it back.</summary>
    Private Shared Sub AssertHoverSwaps(ByVal fm As Form, ByVal ParamArray names() As String)
        For Each name As String In names
            Dim pic As PictureBox = DirectCast(fm.Controls.Find(name, True)(0), PictureBox)
            Dim before As Image = pic.Image
            Raise(pic, "OnMouseEnter")
            Assert.NotNull(pic.Image)
            Assert.NotSame(before, pic.Image)
            Dim hover As Image = pic.Image
            Raise(pic, "OnMouseLeave")
            Assert.NotSame(hover, pic.Image)
        Next
    End Sub

    <Fact>
    Public Sub MainWindowsSwapToolbarAndTitleImages()
        ' frmMainC opens bingl.db in its constructor as the shared connection; a failure there is
        ' reported in a message box. The connection other tests use is put back afterwards.
        Dim keep As Object = cn
        Dim tm As Timer = WhenDialog(Of frmMsg)(Sub(f) f.BtnOk.PerformClick())
        Dim c As New frmMainC
        tm.Stop()
        AssertHoverSwaps(c, "PicNew", "PicSearch", "PicXymemo", "PicAstant", "PicMuch", "PictureBox1", "PictureBox2", "PictureBox3", "PicWinMin", "PicWinMax", "PicWinExt")
        Assert.Equal(New Size(35, 35), c.ImageList1.ImageSize)
        c.Dispose()
        cn = keep
        Dim w As New frmMainW
        AssertHoverSwaps(w, "PicNew", "PicSearch", "PicXymemo", "PicAstant", "PicMuch", "PictureBox1", "PictureBox3", "PicWinMin", "PicWinMax", "PicWinExt")
        w.Dispose()
    End Sub

    <Fact>
    Public Sub DialogsReadTheirPicturesAndImageLists()
        Dim br As New frmBrowBingl
        Assert.Equal(4, br.ImageList1.Images.Count)
        br.Dispose()
        Dim rp As New frmReport
        Assert.NotNull(rp.PictureBox2.Image)
        rp.Dispose()
        Dim ae As New frmselancientry
        ae.Show()
        Assert.Equal(10, ae.ImageList2.Images.Count)
        Assert.Equal(New Size(32, 32), ae.lvdoctors.LargeImageList.ImageSize)
        ae.Dispose()
        Dim zs As New frmselzs
        Assert.Equal(3, zs.IconList.Images.Count)
        zs.Dispose()
        Dim tp As New frmTips
        tp.Dispose()
        Dim si As New frmSelInfo
        Assert.NotNull(si.Icon)
        si.Dispose()
        ' WMItem swaps the images of its remove button on hover.
        Dim wm As New WMItem
        Raise(wm.Button1, "OnMouseEnter")
        Assert.NotNull(wm.Button1.BackgroundImage)
        Raise(wm.Button1, "OnMouseLeave")
        wm.Dispose()
    End Sub
End Class
