Imports System.Reflection
Imports GartaTia

''' <summary>
''' IsSureClosed is set False on the returned price window, as the tests do on each form they close
''' themselves.
''' </summary>
Public Class PriceSettingsTests
    ''' <summary>Opens 价格设置 from the style's main window, shown against the site stand-in.</summary>
    Private Shared Function OpenPrice(ByVal main As Form, ByVal picAstant As Control) As frmPrice
        UseSite()
        fmMain = main
        main.Show()
        Raise(picAstant, "OnClick")
        Dim fm As frmPrice = fmMain.fmprice
        fm.IsSureClosed = False
        Return fm
    End Function

    <Fact>
    Public Sub StandardPriceChangesOnTwoPagesAreSavedToPriceXml()
        UseStyle(AppNames.standard)
        ' The file's bytes are kept before anything changes, so the Finally block can put
        ' price.xml back even when an assert fails midway. Without this, later tests would read
        ' the changed prices.
        Dim file As String = AppResPath & "\price.xml", original() As Byte = IO.File.ReadAllBytes(file)
        Try
            ' Constructing frmMainC opens bingl.db as the shared connection (see ResourceTests),
            ' so the test's own cn is kept and restored right after.
            Dim keep As Object = cn
            Dim main As New frmMainC
            cn = keep
            Dim fm As frmPrice = OpenPrice(main, main.PicAstant)
            Assert.Equal("第 1/2 页", fm.labPage.Text)
            ' A price that is not a number stays in edit with the message, and 保存 saves nothing.
            fm.dgPrice.CurrentCell = fm.dgPrice.Rows(0).Cells(2)
            fm.dgPrice.BeginEdit(True)
            fm.dgPrice.EditingControl.Text = "abc"
            fm.BtnSave.PerformClick()
            Assert.Equal("请输入数字价格", fm.labState.Text)
            Assert.True(fm.dgPrice.IsCurrentCellInEditMode)
            ' Comparing bytes shows that the refused save left price.xml untouched.
            Assert.Equal(original, IO.File.ReadAllBytes(file))
            fm.dgPrice.EditingControl.Text = "0.07"
            ' The page is turned while 0.07 is still in the editor, and the final check expects 川芎
            ' at 0.07, so an edit must survive paging to be saved.
            fm.BtnNext.PerformClick()
            Assert.Equal("第 2/2 页", fm.labPage.Text)
            Assert.Equal("半夏", fm.dgPrice.Rows(0).Cells(1).Value)
            ' Here the cell value is set directly, not typed into the editor, so the save must
            ' also pick up values set that way.
            fm.dgPrice.Rows(0).Cells(2).Value = 0.5D
            fm.BtnSave.PerformClick()
            Assert.Equal("保存成功", fm.labState.Text)
            Dim saved As New DataSet
            saved.ReadXml(file)
            ' Rows are found by their ym column and jg is compared as text, so the saved values
            ' must read 0.07 and 0.5.
            Assert.Equal({"0.07", "0.5"}, {saved.Tables("price").Select("ym='川芎'")(0)("jg").ToString, saved.Tables("price").Select("ym='半夏'")(0)("jg").ToString})
            main.Close()
        Finally
            IO.File.WriteAllBytes(file, original)
        End Try
    End Sub

    <Fact>
    Public Sub WesternPriceSaveUploadsTheRangeThatLimitsPrescriptions()
        UseStyle(AppNames.westmedicine)
        ' StartService points cfsv at the local service for this run; "demo" is an account that
        ' service knows.
        StartService()
        curUserID = "demo"
        Dim file As String = AppResPath & "\wPrice.xml", original() As Byte = IO.File.ReadAllBytes(file)
        Try
            Dim main As New frmMainW
            Dim fm As frmPrice = OpenPrice(main, main.PicAstant)
            Assert.Equal(800, fm.Width)
            ' A save while the service can't be reached shows the error; the next save still uploads.
            Dim url As String = cfsv.Url
            cfsv.Url = "http://127.0.0.1:9/cifangservice/cifangservice.asmx"
            ' This answerer closes the error window that the failing save opens, then stops
            ' itself.
            WhenDialog(Of Form)(Sub(f) f.Close())
            fm.BtnSave.PerformClick()
            cfsv.Url = url
            ' A second answerer is armed in case the retry also raises a window; it is stopped
            ' after the save so it cannot close a later test's window.
            Dim secondError As Timer = WhenDialog(Of Form)(Sub(f) f.Close())
            ' 对乙酰氨基酚片 leaves the stock (price 0) and 布洛芬缓释胶囊 joins it.
            fm.dgPrice.Rows(0).Cells("jg").Value = 0D
            fm.dgPrice.Rows(1).Cells("jg").Value = 0.5D
            fm.BtnSave.PerformClick()
            secondError.Stop()
            Assert.Equal("保存成功", fm.labState.Text)
            Dim saved As New DataSet
            saved.ReadXml(file)
            ' The saved rows are read by position, in the same order as the grid rows edited
            ' above.
            Assert.Equal({"0", "0.5"}, {saved.Tables("Price").Rows(0)("jg").ToString, saved.Tables("Price").Rows(1)("jg").ToString})
            ' ask sends a fever case for the enciphered demo user with the given range string and
            ' returns only the Recipe text, so the two calls differ only in range.
            Dim ask = Function(range As String) cfsv.wRecipeService(New oblavik.PatientInfo With {.UserId = Cipher("demo", "lijfe"), .body_mainzs = "发热", .body_nextzs = ""}, range).Recipe
            Assert.Equal("布洛芬缓释胶囊 0.3g", ask("3,"))
            Assert.Equal("对乙酰氨基酚片 0.5g，布洛芬缓释胶囊 0.3g", ask("1"))
            main.Close()
        Finally
            IO.File.WriteAllBytes(file, original)
        End Try
    End Sub
End Class
