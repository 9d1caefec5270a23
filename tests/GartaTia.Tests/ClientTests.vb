Imports GartaTia

''' <summary>
''' The program as a user starts and drives it: ModGena.Main in each style, the main window's
''' buttons, and the new report window with its restrictions and famous doctors.
''' </summary>
Public Class ClientTests
    ''' <summary>
    ''' Main runs once per style name; the form type given to RunMain is the form that name should
    ''' bring up, and formstyle shows which style Main recorded.
    ''' </summary>
    <Fact>
    Public Sub StartsInEachStyleAndRefusesAnUnknownOne()
        Dim keptOpen As Boolean
        RunMain(Of frmMainC)("standard", Sub(f)
                                             Raise(f.PicWinMax, "OnClick")
                                             ' Armed before the exit click at the end of this
                                             ' lambda: that first confirmation is cancelled and
                                             ' the window must still be visible, then a second
                                             ' one, armed before the second exit click, is
                                             ' answered OK so the window closes and the run ends.
                                             WhenDialog(Of frmMsg)(Sub(m)
                                                                       m.BtnCancel.PerformClick()
                                                                       keptOpen = f.Visible
                                                                       WhenDialog(Of frmMsg)(Sub(m2) m2.BtnOk.PerformClick())
                                                                       Raise(f.PicWinExt, "OnClick")
                                                                   End Sub)
                                             Raise(f.PicWinExt, "OnClick")
                                         End Sub)
        Assert.True(keptOpen)
        Assert.Equal(AppNames.standard, formstyle)

        RunMain(Of frmMainW)("westmedicine", Sub(f) f.Dispose())
        Assert.Equal(AppNames.westmedicine, formstyle)
        Assert.NotEmpty(dsSource.Tables("MenuItem").Rows)
        Assert.NotEmpty(dsMedicine.Tables(0).Rows)

        RunMain(Of frmMainC)("chinesemedicine", Sub(f) f.Dispose())
        Assert.Equal(AppNames.chinesemedicine, formstyle)

        Dim shown As String = Nothing
        ' An unknown style name brings up no main window: the first form shown is the message box
        ' with the configuration-error text, and OK ends the run.
        RunMain(Of frmMsg)("bogus", Sub(m)
                                        shown = m.labMsg.Text
                                        m.BtnOk.PerformClick()
                                    End Sub)
        Assert.Equal("配置文件错误", shown)
    End Sub

    ''' <summary>
    ''' Saving with the patient fields empty shows the incomplete-information message and leaves
    ''' BinglId at -1; name, birthplace, address, postcode and birthday are then enough to save.
    ''' </summary>
    <Fact>
    Public Sub NewReportChecksThePatientFormThenSaves()
        Dim fm As frmSelInfo = NewReport(AppNames.standard)
        Dim shown As String = Nothing
        WhenDialog(Of frmMsg)(Sub(m)
                                  shown = m.labMsg.Text
                                  m.BtnOk.PerformClick()
                              End Sub)
        Raise(fm.cmdSave, "OnClick")
        Assert.Equal("患者信息填写不完整！", shown)
        Assert.Equal(-1, CInt(fm.BinglId))

        fm.txtName.Text = "李四"
        fm.txtbornin.Text = "北京"
        fm.txtAddr.Text = "北京市东城区"
        fm.txtPostcode.Text = "100000"
        ' A young child's birth date is taken.
        Dim born As Date = Date.Today.AddYears(-2)
        fm.txtBirthday.Value = born
        Raise(fm.cmdSave, "OnClick")
        ' This test never sets gender or doctor, so 男 and 会诊中心 are what the form saves when they
        ' are left as given, and the title gains the patient's name after 报告-.
        Dim saved As oblavik.PatientInfo = New BinglDataAdapter(fm.BinglId).GetPatient()
        Assert.Equal(born, saved.Birthday)
        Assert.Equal("李四", saved.FullName)
        Assert.Equal("男", saved.Gender)
        Assert.Equal("会诊中心", saved.DrName)
        Assert.Equal("报告-李四", fm.Text)
    End Sub

    <Fact>
    Public Sub FamousDoctorsAreChosenForTheCase()
        Dim fm As frmSelInfo = NewReport(AppNames.standard)
        fm.txtName.Text = "王五" : fm.txtbornin.Text = "上海" : fm.txtAddr.Text = "上海市" : fm.txtPostcode.Text = "200000"
        fm.RadioButton2.Checked = True
        ' The doctor chooser opens on the RadioButton2 click below; items 0 and 2 are ticked,
        ' Button1 confirms after its message is answered, and DrName then holds both names joined
        ' by a comma.
        WhenDialog(Of frmselancientry)(Sub(d)
                                           d.lvdoctors.Items(0).Checked = True
                                           d.lvdoctors.Items(2).Checked = True
                                           WhenDialog(Of frmMsg)(Sub(m) m.BtnOk.PerformClick())
                                           d.Button1.PerformClick()
                                       End Sub)
        fm.RadioButton2.PerformClick()
        Raise(fm.cmdSave, "OnClick")
        Assert.Equal("孙思邈,神农", New BinglDataAdapter(fm.BinglId).GetPatient().DrName)

        ' 复诊 in the case library reopens the case with its doctors, and saving it keeps them.
        Raise(DirectCast(fmMain, Form).Controls.Find("PicSearch", True)(0), "OnClick")
        Dim library As frmBrowBingl = fmMain.fmBrowBingl
        library.lvBingl.Items(0).Selected = True
        ' Toolbar button 1 reopens the first row of the library in the report window that fmMain
        ' keeps as current_frmSelInfo.
        Raise(library.ToolBar1, "OnButtonClick", New ToolBarButtonClickEventArgs(library.ToolBar1.Buttons(1)))
        Dim again As frmSelInfo = fmMain.current_frmSelInfo
        Assert.True(again.RadioButton2.Checked)
        Raise(again.cmdSave, "OnClick")
        Assert.Equal("孙思邈,神农", New BinglDataAdapter(again.BinglId).GetPatient().DrName)
    End Sub

    <Fact>
    Public Sub WesternRestrictionsAreKeptWithTheCaseAndSent()
        ' StartService gives the folder where the service keeps cases.xml, read at the end for the
        ' case sent; the western window is started and dropped only to load the western style.
        Dim cases As String = Path.Combine(StartService(), "cases.xml")
        RunMain(Of frmMainW)("westmedicine", Sub(f) f.Dispose())
        Dim fm As frmSelInfo = NewReport(AppNames.westmedicine)
        fm.txtName.Text = "赵六" : fm.txtbornin.Text = "天津" : fm.txtAddr.Text = "天津市" : fm.txtPostcode.Text = "300000"
        Raise(fm.btnRestrict, "OnClick")
        Dim r As frmRestrict = fm.fmRestrict
        r.chk2.Checked = True
        r.chk4.Checked = True
        ' Ticking chk2 and clearing it again must leave no trace: jjz below holds a single
        ' condition between commas.
        r.chk2.Checked = False
        Dim drug As String = "阿莫西林"
        ' Two typed characters open the suggestion list and its first entry is taken; filter is
        ' later checked to contain the full name.
        r.txtGuoMin.Text = drug.Substring(0, 2)
        Assert.True(r.lstGuoMin.Visible)
        r.lstGuoMin.SelectedIndex = 0
        Raise(r.lstGuoMin, "OnClick")
        ' The screen shows the chosen drug's list in front: its white, not the form's colour through Panel1.
        Application.DoEvents()
        Using shot As New Bitmap(1, 1)
            Using g As Graphics = Graphics.FromImage(shot)
                ' One pixel, 5 in from the bottom-right corner of WmItemList1, is copied from the
                ' screen.
                g.CopyFromScreen(r.WmItemList1.PointToScreen(New Point(r.WmItemList1.Width - 5, r.WmItemList1.Height - 5)), Point.Empty, shot.Size)
            End Using
            Assert.Equal(SystemColors.Window.ToArgb(), shot.GetPixel(0, 0).ToArgb())
        End Using
        r.rb2.Checked = True
        r.cb1.Checked = True
        ' OK hides the restriction window without disposing it, so the same fmRestrict is opened
        ' again below; rb2 with cb1 gives ComputeRange 3,4,.
        Raise(r.btnOk, "OnClick")
        Assert.False(r.Visible)
        Assert.Equal("3,4,", r.ComputeRange)
        Raise(fm.cmdSave, "OnClick")
        Dim saved As oblavik.PatientInfo = New BinglDataAdapter(fm.BinglId).GetPatient()
        Assert.Equal(",过敏体质,", saved.jjz)
        Assert.Contains(drug, saved.filter)

        ' 生成报告 with the range 全部 sends the allergy drug and the levels the sliders show; the
        ' prescription leaves the drug out.
        Raise(fm.btnRestrict, "OnClick")
        r.rb1.Checked = True
        Raise(r.btnOk, "OnClick")
        fm.txtmainz.Text = "咽痛"
        Raise(fm.cmdSubmit, "OnClick")
        ' The wait panel gives way to the report, which opens on a tick of Timer1 once it is stored.
        PumpUntil(Function() Not fm.Panel1.Visible)
        Assert.Equal("西地碘含片 0.0015g", New BinglDataAdapter(fm.BinglId).GetChufang())
        Assert.False(fm.Panel1.Visible)
        fmMain.fmReport.Dispose()
        Dim sent As XElement = XDocument.Load(cases).Descendants("Patient").Last()
        ' The last Patient element is the case just sent; with the sliders untouched, level1 and
        ' level2 both read 2.
        Assert.Equal({"2", "2"}, sent.Elements().Where(Function(x) x.Name.LocalName Like "level[12]").Select(Function(x) x.Value))
    End Sub

    ''' <summary>
    ''' The tips window lists, in order, the entries of cfsv.GetLowAccompany for the symptom split
    ''' at semicolons, without the symptom itself.
    ''' </summary>
    <Fact>
    Public Sub TipsListTheLowAccompanyingSymptoms()
        StartService()
        Dim fm As New frmTips("头痛")
        Dim items = fm.lvdoctors.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
        Assert.NotEmpty(items)
        Assert.DoesNotContain("头痛", items)
        Assert.Equal(cfsv.GetLowAccompany("头痛").Split(";"c), items)
    End Sub
End Class
