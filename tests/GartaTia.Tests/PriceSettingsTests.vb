Imports System.Reflection
Imports GartaTia

Public Class PriceSettingsTests
    ''' <summary>Clicks a control the way a mouse click does, through its OnClick.</summary>
    Friend Shared Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub WesternPriceSaveUploadsTheRangeThatLimitsPrescriptions()
        StartService()
        formstyle = AppNames.westmedicine
        AppResPath = Application.StartupPath & "\westmedicine"
        curUserID = "demo"
        Dim file As String = AppResPath & "\wPrice.xml", original() As Byte = IO.File.ReadAllBytes(file)
        Try
            Dim main As New frmMainW
            fmMain = main
            ' The update check at load fails without the update site and says so.
            Dim tm As Timer = WhenDialog(Of frmMsg)(Sub(f) f.BtnOk.PerformClick())
            main.Show()
            tm.Stop()
            Click(main.PicAstant)
            Dim fm As frmPrice = main.fmprice
            Assert.Equal(800, fm.Width)
            ' 对乙酰氨基酚片 leaves the stock (price 0) and 布洛芬缓释胶囊 joins it.
            fm.dgPrice.Rows(0).Cells("jg").Value = 0D
            fm.dgPrice.Rows(1).Cells("jg").Value = 0.5D
            fm.BtnSave.PerformClick()
            Assert.Equal("保存成功", fm.labState.Text)
            Dim saved As New DataSet
            saved.ReadXml(file)
            Assert.Equal({"0", "0.5"}, {saved.Tables("Price").Rows(0)("jg").ToString, saved.Tables("Price").Rows(1)("jg").ToString})
            Dim ask = Function(range As String) cfsv.wRecipeService(New oblavik.PatientInfo With {.UserId = Cipher("demo", "lijfe"), .body_mainzs = "发热", .body_nextzs = ""}, range).Recipe
            Assert.Equal("布洛芬缓释胶囊 0.3g", ask("3,"))
            Assert.Equal("对乙酰氨基酚片 0.5g，布洛芬缓释胶囊 0.3g", ask("1"))
            fm.IsSureColsed = False
            main.Close()
        Finally
            IO.File.WriteAllBytes(file, original)
        End Try
    End Sub
End Class
