Imports System.Reflection
Imports GartaTia

''' <summary>
''' Collecting a case's symptoms in frmselzs in each style, from the style folder's Part, Area,
''' AreaQ, Time and Otherwise.xml (an imported case split by Time and Otherwise.xml is in DataTests).
''' KeyItem (level 2) and EmergencyItem (level 1) come from db\bingl.sql.
''' </summary>
Public Class SymptomTests
    ''' <summary>
    ''' frmselzs as 点击此处采集疾病信息 (frmSelInfo.cmdSelectModel_Click) opens it from a new report of
    ''' the style, on the patient saved there.
    ''' </summary>
    Friend Shared Function OpenCollector(ByVal style As AppNames, ByRef id As String) As frmselzs
        Dim fm As frmSelInfo = NewReport(style)
        fm.txtName.Text = "张三" : fm.txtbornin.Text = "北京" : fm.txtAddr.Text = "北京市" : fm.txtPostcode.Text = "100010"
        Raise(fm.cmdSelectModel, "OnClick")
        id = fm.BinglId
        Return fm.fmselzs
    End Function

    ''' <summary>The body-part picker the user sees: the front one in Panel1.</summary>
    Private Shared Function FrontParts(ByVal z As frmselzs) As RadioButtonEx
        Return z.Panel1.Controls.OfType(Of RadioButtonEx).First()
    End Function

    ''' <summary>Clicks a body part's button, then the tree, as a user does.</summary>
    Private Shared Sub PickPart(ByVal z As frmselzs, ByVal part As String)
        Dim b As Button = FrontParts(z).Controls.OfType(Of Button).First(Function(x) x.Text = part)
        b.Focus()
        b.PerformClick()
        z.TreeView1.Focus()
    End Sub

    Private Shared Sub Tick(ByVal z As frmselzs, ByVal ParamArray names() As String)
        For Each name As String In names
            z.TreeView1.SelectedNode = z.TreeView1.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = name)
        Next
    End Sub

    ''' <summary>Types key on the search tab and clicks each listed name.</summary>
    Private Shared Function Search(ByVal z As frmselzs, ByVal key As String, ByVal ParamArray click() As String) As String()
        z.txtSearchKey.Text = key
        For Each name As String In click
            z.ListQuery.SelectedItem = name
            Raise(z.ListQuery, "OnClick")
        Next
        Return z.ListQuery.Items.Cast(Of Object).Select(Function(o) o.ToString()).OrderBy(Function(s) s).ToArray()
    End Function

    ''' <summary>Selects the 查询 tab and waits while AreaQ.xml loads on its thread.</summary>
    Private Shared Sub OpenSearchTab(ByVal z As frmselzs)
        z.TabControl1.SelectedIndex = 1
        Dim loaded As FieldInfo = GetType(frmselzs).GetField("IsLoad", BindingFlags.NonPublic Or BindingFlags.Instance)
        PumpUntil(Function() CBool(loaded.GetValue(z)))
    End Sub

    ''' <summary>Ticks the named nodes in the modal dlgSelecter that click opens, then closes it.</summary>
    Private Shared Sub Choose(ByVal click As Button, ByVal ParamArray names() As String)
        WhenDialog(Of dlgSelecter)(Sub(d)
                                      For Each n As TreeNode In d.tvwSelecter.Nodes
                                          If names.Contains(n.Text) Then n.Checked = True
                                          For Each c As TreeNode In n.Nodes
                                              If names.Contains(c.Text) Then c.Checked = True
                                          Next
                                      Next
                                      d.Close()
                                  End Sub)
        click.PerformClick()
    End Sub

    <Fact>
    Public Sub StandardCollectsByPartTreeAndSearchOrderedByLevel()
        StartService()
        Dim id As String = Nothing
        Dim z As frmselzs = OpenCollector(AppNames.standard, id)
        Assert.Equal("舌质", z.TreeView1.Nodes(0).Text)
        Dim parts As String() = FrontParts(z).Controls.OfType(Of Button).Select(Function(b) b.Text).ToArray()
        Assert.Contains("男科", parts)
        Assert.DoesNotContain("妇科", parts)

        PickPart(z, "胸部")
        Tick(z, "胸闷", "气短", "胸闷", "咳嗽", "胸痛")
        Assert.Equal(",气短,咳嗽,胸痛,", z.CaseItemLists.CurrentZs)
        ' Clicking the selected node again takes it off, and once more puts it back.
        Dim chest As TreeNode = z.TreeView1.SelectedNode
        For Each zs As String In {",气短,咳嗽,", ",气短,咳嗽,胸痛,"}
            Raise(z.TreeView1, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(chest, MouseButtons.Left, 1, chest.Bounds.X + 2, chest.Bounds.Y + 2))
            Assert.Equal(zs, z.CaseItemLists.CurrentZs)
        Next

        OpenSearchTab(z)
        PickPart(z, "头部")
        z.RadioButton2.Checked = True
        Assert.Contains("头痛", Search(z, " "))
        Assert.Equal({"偏头痛", "前额痛", "头痛"}.OrderBy(Function(s) s), Search(z, "痛", "头痛"))
        z.RadioButton1.Checked = True
        Assert.Equal({"失眠"}, Search(z, "眠", "失眠"))

        Dim ci As CaseItem = z.CaseItemLists("头痛")
        ci.chkSerious.Checked = True
        ' Ticking a heading and then a time under it keeps the time alone.
        Choose(ci.BtnTime, "发作时间", "午后")
        Choose(ci.BtnOther, "胀痛")
        Assert.Equal("午后", ci.txtTd1.Text)
        Assert.Equal("胀痛", ci.txtTd2.Text)
        ' A full-width digit, as an input method types it, is refused with the message.
        Dim sleep As CaseItem = z.CaseItemLists("失眠")
        For Each box As TextBox In {sleep.txtYear, sleep.txtMonth, sleep.txtDay}
            box.Text = "３"
            WhenDialog(Of frmMsg)(Sub(f) f.BtnOk.PerformClick())
            Dim validating As New ComponentModel.CancelEventArgs
            Raise(box, "OnValidating", validating)
            Assert.True(validating.Cancel)
            box.Text = "0"
        Next
        sleep.txtYear.Text = "1"
        z.Button1.PerformClick()

        Assert.False(z.Visible)
        Assert.Equal("头痛,胀痛,胸痛", z.mainzs)
        Assert.Equal("失眠,咳嗽,气短,午后", z.nextzs)
        Dim p As oblavik.PatientInfo = New BinglDataAdapter(id).GetPatient()
        Assert.Equal(z.mainzs & "|" & z.nextzs, p.body_mainzs & "|" & p.body_nextzs)
    End Sub

    <Fact>
    Public Sub WesternSearchesTheDatabaseListAndSplitsAtTheSeriousOnes()
        StartService()
        ' ModGena.Main loads the westmedicine symptom list.
        RunMain(Of frmMainW)("westmedicine", Sub(f) f.Dispose())
        Dim id As String = Nothing
        Dim z As frmselzs = OpenCollector(AppNames.westmedicine, id)
        Assert.Equal(1, z.TabControl1.TabCount)
        Assert.Equal({"头痛", "腹痛", "胸痛"}.OrderBy(Function(s) s), Search(z, "痛", "胸痛", "头痛"))
        Search(z, "泻", "腹泻")
        z.CaseItemLists("腹泻").chkSerious.Checked = True
        z.Button1.PerformClick()
        Assert.Equal("腹泻", z.mainzs)
        Assert.Equal("胸痛,头痛", z.nextzs)
    End Sub

    <Fact>
    Public Sub ChineseMedicineSearchesAndSavesTheCaseInLevelOrder()
        StartService()
        Dim id As String = Nothing
        Dim z As frmselzs = OpenCollector(AppNames.chinesemedicine, id)
        ' No symptoms yet: ranking them gives an empty list.
        Assert.Equal("", New DataOprate(id).UpdateLevel())
        ' A long-used database, whose detail rows are numbered past 32767.
        If cn.State = ConnectionState.Closed Then cn.Open()
        Dim seed As Common.DbCommand = cn.CreateCommand()
        seed.CommandText = "INSERT INTO CaseDetail (CaseID, Id) VALUES (40000, 0)"
        seed.ExecuteNonQuery()
        ' Nothing is loaded at the start in this style; a key typed at once waits for AreaQ.xml.
        dsSource = Nothing
        z.TabControl1.SelectedIndex = 1
        Search(z, "悸", "心悸")
        Search(z, "发热", "发热")
        Search(z, "抽", "抽搐")
        z.Button1.PerformClick()
        Assert.False(z.Visible)
        Assert.Equal("(1)抽搐；(2)发热；(3)心悸；", GetBinglSummary(id))
        z.CaseItemLists.Remove("心悸")
        z.CaseItemLists.SaveToDB()
        Assert.Equal("(1)抽搐；(2)发热；", GetBinglSummary(id))
    End Sub
End Class
