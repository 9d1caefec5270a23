Imports GartaTia

''' <summary>
''' Tests of the case store: patients through BinglDataAdapter, symptom items through CaseItemList
''' and DataOprate, copy, modify and delete, the summary, disease lookup, backup and restore, the
''' case library and import from the service.
''' </summary>
Public Class DataTests
    ''' <summary>
    ''' A fresh patient on each call, so a test may change it and save again; the fixed dates let
    ''' round trips be compared exactly.
    ''' </summary>
    Private Shared Function NewPatient() As oblavik.PatientInfo
        Return New oblavik.PatientInfo With {.BinglCode = "B001", .FullName = "张三", .Gender = "男", .Wet = 60,
            .Birthday = #1980-05-06#, .BornAddr = "北京", .Address = "北京市东城区", .Postcode = "100010",
            .Telephone = "010-12345678", .body_mainzs = "发热,胸痛", .body_nextzs = "咳嗽", .WeiShu = 12,
            .JiLiang = 7, .jjz = "", .filter = "青霉素", .DrName = "李医生", .JZDate = #2024-03-01 09:30:00#}
    End Function

    <Fact>
    Public Sub SavePatientAndReadItBack()
        UseStyle(AppNames.standard)
        Dim id As String = New BinglDataAdapter().SaveBaseInfo(NewPatient())
        Assert.NotEqual("-1", id)
        Dim p As oblavik.PatientInfo = New BinglDataAdapter(id).GetPatient()
        Assert.Equal("张三", p.FullName)
        Assert.Equal(#1980-05-06#, p.Birthday)
        Assert.Equal(#2024-03-01 09:30:00#, p.JZDate)
        Assert.Equal(12D, p.WeiShu)
        Assert.Equal("青霉素", p.filter)
        Assert.Equal(CStr(BinglStatus.BinglUnfinished), New BinglDataAdapter(id).GetStatus())
    End Sub

    ''' <summary>Saves the symptoms of a new case as frmselzs does and returns the case id.</summary>
    Private Shared Function SaveSymptoms() As String
        ' Items are saved first; UpdateLevel then orders their names, SplitZs divides that list
        ' into mzs and nzs, and Save stores the two parts as main and further complaints, so the
        ' calls must come in this order.
        Dim id As String = New BinglDataAdapter().SaveBaseInfo(NewPatient())
        Dim list As New CaseItemList With {.binglId = id}
        list.Add("乏力").txtMonth.Text = "2"
        list.Add("咳嗽").txtYear.Text = "1"
        list.Add("胸痛")
        list.Add("腹痛").txtMonth.Text = "3"
        Dim serious As CaseItem = list.Add("发热")
        serious.chkSerious.Checked = True
        serious.txtTd1.Text = "午后"
        serious.txtTd2.Text = "恶寒,口渴"
        list.SaveToDB()
        Dim dop As New DataOprate(id)
        dop.SplitZs(dop.UpdateLevel())
        dop.Save(dop.mzs, dop.nzs)
        Return id
    End Function

    <Fact>
    Public Sub SymptomsAreOrderedSeriousEmergencyKeyOtherAndResaved()
        UseStyle(AppNames.standard)
        Dim id As String = SaveSymptoms()
        ' In the ordered list the serious 发热 leads with 恶寒, the first word of its txtTd2; an empty
        ' entry follows, then 胸痛 and the three items with a duration, and last 口渴 and 午后 from its
        ' feature texts.
        Assert.Equal("发热,恶寒,,胸痛,咳嗽,腹痛,乏力,口渴,午后", New DataOprate(id).UpdateLevel())
        Dim p As oblavik.PatientInfo = New BinglDataAdapter(id).GetPatient()
        ' The split takes the first three names, skipping the empty entry, as main complaints and
        ' the rest as further ones.
        Assert.Equal("发热,恶寒,胸痛", p.body_mainzs)
        Assert.Equal("咳嗽,腹痛,乏力,口渴,午后", p.body_nextzs)
        Assert.Equal(5, p.zss.Length)

        Dim list As New CaseItemList With {.binglId = id}
        list.DataBind()
        Assert.Equal(5, list.length)
        Assert.True(list("发热").chkSerious.Checked)
        Assert.Equal("恶寒,口渴", list("发热").txtTd2.Text)
        Assert.Equal("1", list("咳嗽").txtYear.Text)
        ' SaveToDB after Remove and an edit must delete one stored row and update another; looking
        ' up a removed name gives Nothing.
        list.Remove("乏力")
        list("咳嗽").txtYear.Text = "2"
        list.SaveToDB()
        Dim again As New CaseItemList With {.binglId = id}
        again.DataBind()
        Assert.Equal(4, again.length)
        Assert.Null(again("乏力"))
        Assert.Equal("2", again("咳嗽").txtYear.Text)
    End Sub

    <Fact>
    Public Sub CopyModifyAndDeleteACase()
        UseStyle(AppNames.standard)
        Dim id As String = SaveSymptoms()
        ' The copy gets a new id with the patient and five items and starts again as unfinished.
        Dim copy As String = New BinglDataAdapter(id).CopyBingl()
        Assert.NotEqual(id, copy)
        Assert.Equal("张三", New BinglDataAdapter(copy).GetPatient().FullName)
        Assert.Equal(5, New BinglDataAdapter(copy).GetPatient().zss.Length)
        Assert.Equal(CStr(BinglStatus.BinglUnfinished), New BinglDataAdapter(copy).GetStatus())

        ' ModifyChufang returns a new id holding the prescription and the modified status, with
        ' the five items kept.
        Dim modified As String = New BinglDataAdapter(id).ModifyChufang("麻黄 9g")
        Assert.NotEqual(id, modified)
        Assert.Equal("麻黄 9g", New BinglDataAdapter(modified).GetChufang())
        Assert.Equal(CStr(BinglStatus.BinglModified), New BinglDataAdapter(modified).GetStatus())
        Assert.Equal(5, New BinglDataAdapter(modified).GetPatient().zss.Length)

        ' After the copy is deleted, GetPatient on its id throws, while the original keeps its
        ' five items, so the copy's rows were its own.
        Assert.True(New BinglDataAdapter(copy).DelBingl())
        Dim gone As New CaseItemList With {.binglId = copy}
        gone.DataBind()
        Assert.Equal(0, gone.length)
        Assert.Throws(Of IndexOutOfRangeException)(Sub() Call New BinglDataAdapter(copy).GetPatient())
        Assert.Equal(5, New BinglDataAdapter(id).GetPatient().zss.Length)
    End Sub

    <Fact>
    Public Sub CaseSummaryListsSeriousFirstThenByLevelElseTheComplaints()
        UseStyle(AppNames.standard)
        Dim id As String = SaveSymptoms()
        ' With items, entries are numbered and closed by ；, the serious 发热 first with its feature
        ' texts, then the rest with 病程 where a duration was given; without items the main and
        ' further complaints are joined: 发热,胸痛 and 咳嗽.
        Assert.Equal("(1)发热，恶寒,口渴，午后；(2)胸痛；(3)腹痛，病程3月；(4)咳嗽，病程1年；(5)乏力，病程2月；", GetBinglSummary(id))
        Dim bare As String = New BinglDataAdapter().SaveBaseInfo(NewPatient())
        Assert.Equal("发热,胸痛,咳嗽", GetBinglSummary(bare))
    End Sub

    ''' <summary>Answers the dialog that opens with OK, then closes the next window to show (the message).</summary>
    Private Shared Sub AnswerOkThenCloseMessage()
        WhenDialog(Of Form)(Sub(f)
                                f.DialogResult = DialogResult.OK
                                CloseNextBut(f)
                            End Sub)
    End Sub

    Private Shared Sub CloseNextBut(ByVal f As Form)
        ' The answered form showing again does not count: the watch is set once more and the next
        ' different form is closed.
        WhenDialog(Of Form)(Sub(m) If m Is f Then CloseNextBut(f) Else m.Close())
    End Sub

    <Fact>
    Public Sub DiseaseLookupWritesTheMatchesBesideTheProgram()
        ' Whatever connection building the window leaves in cn is closed, and the one held before
        ' is put back.
        Dim keep As Object = cn
        Dim fm As New frmMainC
        cn.Close()
        cn = keep
        Dim xml As String = Path.Combine(Application.StartupPath, "xyDetail.xml")
        File.Delete(xml)
        Dim cwd As String = Environment.CurrentDirectory
        ' With the current directory in the temp folder, the file turns up beside the program only
        ' if written to the program's path; Finally restores the directory even if the lookup
        ' fails.
        Environment.CurrentDirectory = Path.GetTempPath()
        Try
            ' Two comma-separated terms go into the dialog's first TextBox and its AcceptButton
            ' runs the search; one match per term comes back, in order.
            WhenDialog(Of Form)(Sub(f)
                                    f.Controls.OfType(Of TextBox)().First().Text = "支气管,高血压"
                                    DirectCast(f.AcceptButton, Button).PerformClick()
                                End Sub)
            Raise(fm.PicXymemo, "OnClick")
        Finally
            Environment.CurrentDirectory = cwd
        End Try
        Dim doc As XDocument = XDocument.Load(xml)
        Assert.Equal({"急性支气管炎", "原发性高血压"}, doc.Descendants("疾病名称").Select(Function(e) e.Value).ToArray())
        Assert.Contains("限盐", doc.Descendants("治疗方案").Last().Value)
        fm.Dispose()
    End Sub

    ''' <summary>
    ''' Opens 备份 from the main window of ModGena.Main in style as the user does, clicks button there
    ''' with work chosen in the folder dialog and the close confirmation accepted, then closes the main
    ''' window. Returns the confirmation asked, once the backup window has closed; Nothing while it stays open.
    ''' </summary>
    Private Shared Function ClickInRecover(ByVal work As String, ByVal button As String, ByVal style As String) As String
        Dim asked As String = Nothing
        Dim open As Action(Of Form) = Sub(main)
                                          ' AppResPath points into work, so the price file backed
                                          ' up and restored is the test's own copy.
                                          AppResPath = Path.Combine(work, style)
                                          Dim confirm As Timer = Nothing
                                          WhenDialog(Of frmRecover)(Sub(r)
                                                                        r.FolderBrowserDialog1.SelectedPath = work
                                                                        AnswerOkThenCloseMessage()
                                                                        confirm = WhenDialog(Of frmMsg)(Sub(m)
                                                                                                        asked = m.labMsg.Text
                                                                                                        m.BtnOk.PerformClick()
                                                                                                    End Sub)
                                                                        Raise(r.Controls(button), "OnClick")
                                                                        ' A backup window still visible after the button
                                                                        ' never asked to close: the result is Nothing and
                                                                        ' the window is disposed so the run can go on.
                                                                        If r.Visible Then
                                                                            asked = Nothing
                                                                            r.Dispose()
                                                                        End If
                                                                    End Sub)
                                          Raise(main.Controls.Find("PictureBox3", True)(0), "OnClick")
                                          ' The confirmation watch is stopped so it cannot answer
                                          ' a message box shown while the main window closes.
                                          confirm.Stop()
                                          main.Dispose()
                                      End Sub
        If style = "westmedicine" Then RunMain(Of frmMainW)(style, open) Else RunMain(Of frmMainC)(style, open)
        Return asked
    End Function

    ''' <summary>Each style backs up and restores its own price list, under the name its price settings use.</summary>
    <Theory>
    <InlineData("standard", "price.xml")>
    <InlineData("westmedicine", "wPrice.xml")>
    Public Sub BackupAndRestoreTheCaseDatabase(ByVal style As String, ByVal prices As String)
        UseStyle(CType([Enum].Parse(GetType(AppNames), style), AppNames))
        ' The program's bingl.db is read first so Finally can write it back whatever the test did.
        Dim work As String = Path.Combine(Path.GetTempPath(), "GartaTia.Tests.backup." & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(work, style))
        Dim live As String = Path.Combine(work, style, prices)
        File.WriteAllText(live, "<price/>")
        Dim db As String = Path.Combine(Application.StartupPath, "bingl.db")
        Dim kept() As Byte = File.ReadAllBytes(db)
        Try
            Dim confirmation As String = "确认要关闭" & ChrW(&H201C) & "数据备份" & ChrW(&H201D) & "吗？"
            Assert.Equal(confirmation, ClickInRecover(work, "Button1", style))
            Dim backup As String = Path.Combine(work, "华康数据备份")
            Assert.Equal(kept, File.ReadAllBytes(Path.Combine(backup, "bingl.db")))
            Assert.Equal("<price/>", File.ReadAllText(Path.Combine(backup, prices)))

            ' A backup holding a saved case comes back over the program's database, and its prices over the edited list.
            Call New BinglDataAdapter().SaveBaseInfo(NewPatient())
            ' cn is closed before its file is copied over the backup's bingl.db; the live price
            ' file is changed so its restore can be seen.
            cn.Close()
            File.Copy(cn.DataSource, Path.Combine(backup, "bingl.db"), True)
            File.WriteAllText(live, "<edited/>")
            Assert.Equal(confirmation, ClickInRecover(work, "Button2", style))
            Assert.Equal(File.ReadAllBytes(cn.DataSource), File.ReadAllBytes(db))
            Assert.Equal("<price/>", File.ReadAllText(live))
        Finally
            File.WriteAllBytes(db, kept)
            Directory.Delete(work, True)
        End Try
    End Sub

    <Fact>
    Public Sub CaseLibrarySearchesByDatesAndNameAndFiltersByStatus()
        ' The western case shares name and day with done but must not be listed, as the search
        ' runs in the standard style.
        UseStyle(AppNames.westmedicine)
        Dim p As oblavik.PatientInfo = NewPatient()
        Call New BinglDataAdapter().SaveBaseInfo(p)
        UseStyle(AppNames.standard)
        p = NewPatient()
        Dim done As String = New BinglDataAdapter().SaveBaseInfo(p)
        Call New BinglDataAdapter(done).SaveServiceInfo(p)
        p.FullName = "李四"
        p.JZDate = #2024-03-05 18:00:00#
        Call New BinglDataAdapter().SaveBaseInfo(p)
        p.JZDate = #2024-03-06#
        Call New BinglDataAdapter().SaveBaseInfo(p)

        Dim fm As New frmBrowBingl
        fm.txtBinglDate.Value = #2024-03-01 12:00:00#
        ' Start and end count by day: done at 09:30 is found though the start is 12:00, and 李四 at
        ' 18:00 on the fifth is found while the one on the sixth is not.
        fm.datend.Value = #2024-03-05#
        Raise(fm.BtnSearch, "OnClick")
        ' Each row reads as name (column 3) then status (column 5): 2 for 李四, only saved, 0 for
        ' 张三, also passed through SaveServiceInfo.
        Dim names = Function() fm.lvBingl.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(3).Text & i.SubItems(5).Text).ToArray()
        Assert.Equal({"李四2", "张三0"}, names())
        ' The radio buttons filter the listed rows by status without a new search; each row's Tag
        ' holds its case id.
        fm.RadioButton1.Checked = True
        Assert.Equal({"李四2"}, names())
        fm.RadioButton3.Checked = True
        Assert.Equal({"张三0"}, names())
        Assert.Equal(done, fm.lvBingl.Items(0).Tag.ToString())
        fm.txtBinglName.Text = "李四"
        Raise(fm.BtnSearch, "OnClick")
        Assert.Equal({"李四2"}, names())
        fm.Dispose()
    End Sub

    <Fact>
    Public Sub ImportARemoteCaseWithAndWithoutSymptomItems()
        UseStyle(AppNames.standard)
        StartService()
        ' ImportBingl fetches the service's case 1 into a new local case and returns its id; that
        ' case comes with symptom items, a finished status and its prescription.
        Dim id As String = New BinglDataAdapter("-1").ImportBingl(1)
        Dim p As oblavik.PatientInfo = New BinglDataAdapter(id).GetPatient()
        Assert.Equal("王五", p.FullName)
        Assert.Equal({"失眠", "心悸", "乏力"}, p.zss.Select(Function(z) z.ZSName).ToArray())
        Assert.True(p.zss(0).IsSerious)
        Assert.Equal("入睡困难", p.zss(0).Desc1)
        Assert.Equal({0S, 2S, 0S}, {p.zss(0).Year, p.zss(0).Month, p.zss(0).Day})
        Assert.Equal(CStr(BinglStatus.BinglFinished), New BinglDataAdapter(id).GetStatus())
        Assert.StartsWith("酸枣仁", New BinglDataAdapter(id).GetChufang())

        ' Without items the first complaint is the serious one, with its time and other features
        ' found in the style's Time.xml and Otherwise.xml; a key item is ranked 2.
        id = New BinglDataAdapter("-1").ImportBingl(9)
        p = New BinglDataAdapter(id).GetPatient()
        Assert.Equal({"头痛", "恶心", "失眠"}, p.zss.Select(Function(z) z.ZSName).ToArray())
        Assert.True(p.zss(0).IsSerious)
        Assert.Equal("午后", p.zss(0).Desc1)
        Assert.Equal("胀痛", p.zss(0).Desc2)
        Assert.False(p.zss(2).IsSerious)
        Assert.Equal(2S, p.zss(2).Level)
    End Sub
End Class
