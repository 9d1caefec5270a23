Imports GartaTia

''' <summary>
''' The client's calls to the prescription service, answered by the stand-in (TestEnv.StartService).
''' Accounts in stubs/ChufangServer/data: demo / 123456 (balance 200), poor / 654321 (balance 5).
''' </summary>
Public Class ServiceTests
    <Fact>
    Public Sub LogonRefusedThenAccepted()
        StartService()
        ' curUserID starts empty, so the value recorded after the refused logon shows whether the
        ' refusal set it.
        curUserID = ""
        Dim refusal As String = Nothing, userAfterRefusal As String = Nothing
        ' This runs inside ShowDialog's modal loop. It tries a wrong password and records the
        ' label and user, then the right password, then closes the form so ShowDialog returns.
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
        ' The "poor" account has a balance of 5.
        curUserID = "poor"
        Dim fm As New frmMuch With {.IsSureClosed = False}
        fm.Show()
        ' The November range holds exactly one charge for this account.
        fm.txtMoneyFrom.Value = New Date(2026, 11, 1)
        fm.txtMoneyTo.Value = New Date(2026, 11, 30)
        fm.BtnSearch.PerformClick()
        Assert.Equal("5", fm.lableft.Text)
        Assert.Equal(1, fm.lvMoney.Items.Count)
        ' Each row's subitems are date, time, amount and note, in that order.
        Assert.Equal({"2026-11-05", "10:00:00", "30", "处方：赵六"}, fm.lvMoney.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
        fm.Close()
    End Sub

    <Fact>
    Public Sub AccompanyingSymptomsFollowTheCollectedOnes()
        StartService()
        Dim id As String = Nothing
        Dim fm As frmselzs = SymptomTests.OpenCollector(AppNames.standard, id)
        fm.CaseItemLists.Add("头痛")
        Assert.Equal({"头晕", "恶心", "失眠"}, ListedWith(fm, "头晕"))
        ' id is passed ByRef, so it is reused and overwritten with the new case's id in the
        ' western style.
        fm = SymptomTests.OpenCollector(AppNames.westmedicine, id)
        fm.CaseItemLists.Add("头痛")
        Assert.Equal({"恶心", "呕吐", "颈项强痛"}, ListedWith(fm, "恶心"))
    End Sub

    ''' <summary>ListWith once the form's thread has refilled it, starting with first.</summary>
    Private Shared Function ListedWith(ByVal fm As frmselzs, ByVal first As String) As String()
        ' ListWith is refilled on the form's own thread, so windows are pumped until it starts
        ' with first. After 10 seconds the current items are returned anyway and the assert fails.
        PumpUntil(Function() fm.ListWith.Items.Count > 0 AndAlso fm.ListWith.Items(0).ToString() = first)
        Return fm.ListWith.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
    End Function

    ''' <summary>A case of the style in use, saved as frmSelInfo and frmselzs save it, with these symptoms.</summary>
    Private Shared Function SavedCase(ByVal ParamArray zs() As String) As String
        ' The first symptom becomes body_mainzs and the rest are joined with commas into
        ' body_nextzs. For example, ("头痛","恶心") gives "头痛" and "恶心", and a single symptom gives an
        ' empty body_nextzs.
        Dim id As String = New BinglDataAdapter().SaveBaseInfo(New oblavik.PatientInfo With {.BinglCode = "S1", .FullName = "孙一", .Gender = "男",
            .Wet = 65, .Birthday = #1980-01-02#, .BornAddr = "示例省", .Address = "示例市", .Postcode = "100000", .Telephone = "",
            .body_mainzs = zs(0), .body_nextzs = String.Join(",", zs.Skip(1)), .WeiShu = 4, .JiLiang = 7, .DrName = "会诊中心", .JZDate = Now})
        ' The symptom rows are stored separately from the base info, through
        ' CaseItemList.SaveToDB.
        Dim list As New CaseItemList With {.binglId = id}
        For Each z As String In zs
            list.Add(z)
        Next
        list.SaveToDB()
        Return id
    End Function

    <Fact>
    Public Sub SubmittedCaseGetsItsPrescriptionStoredFinished()
        UseStyle(AppNames.standard)
        StartService()
        Dim id As String = SavedCase("头痛", "咳嗽")
        Dim data As New clsGetCfData With {.BinglId = id, .patient = New BinglDataAdapter(id).GetPatient()}
        ' UserId is enciphered the same way as in the western price test before the request is
        ' sent.
        data.patient.UserId = Cipher("demo", "lijfe")
        Dim said As New List(Of String)
        ' Every result FinishGetData reports is collected. The asserts right after the call expect
        ' "1" then "0" to have arrived by the time it returns.
        AddHandler data.FinishGetData, Sub(r) said.Add(r)
        data.GetAllofDataFromServer()
        Assert.Equal({"1", "0"}, said)
        Assert.Equal(CStr(BinglStatus.BinglFinished), New BinglDataAdapter(id).GetStatus())
        Assert.Equal("杏仁 10g，桔梗 6g，甘草 6g，川芎 10g", New BinglDataAdapter(id).GetChufang())
    End Sub

    <Fact>
    Public Sub ShortBalanceShowsTheServiceErrorInsteadOfAReport()
        UseStyle(AppNames.standard)
        StartService()
        curUserID = "poor"
        fmMain = New frmMainC
        Dim id As String = SavedCase("头痛")
        Dim fm As New frmSelInfo(id) With {.IsSureClosed = False}
        fm.Show()
        fm.cmdSubmit.PerformClick()
        ' The submit button is disabled while the request runs, so windows are pumped until it is
        ' enabled again.
        PumpUntil(Function() fm.cmdSubmit.Enabled)
        ' The balance of 5 is below the 30 this submission costs. The service's message is shown,
        ' the status stays BinglUnfinished and no report opens.
        Assert.Equal("余额不足：余额 5 元，本次需 30 元", fm.Label10.Text)
        Assert.True(fm.Panel1.Visible)
        Assert.Equal(CStr(BinglStatus.BinglUnfinished), New BinglDataAdapter(id).GetStatus())
        fm.Close()
    End Sub

    <Fact>
    Public Sub RemoteCasesSearchedAndImported()
        UseStyle(AppNames.standard)
        StartService()
        curUserID = "demo"
        Dim fm As New frmBrowBingl With {.IsSureClosed = False}
        fm.Show()
        fm.txtBinglDate.Value = #2026-11-30#
        fm.datend.Value = #2026-12-01#
        ' Button2 searches the service's cases in the date range, and 王五 is the only one found.
        fm.Button2.PerformClick()
        Assert.Equal({"王五"}, fm.lvBingl.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(3).Text))
        fm.lvBingl.Items(0).Selected = True
        WhenDialog(Of frmMsg)(Sub(m) m.BtnOk.PerformClick())
        ' The first ToolBar2 button imports the selected remote case, and the frmMsg answered
        ' above confirms it.
        Raise(fm.ToolBar2, "OnButtonClick", New ToolBarButtonClickEventArgs(fm.ToolBar2.Buttons(0)))
        ' BtnSearch lists the local cases. Subitem 5 shows the imported case as finished, and the
        ' item's Tag holds its local id.
        fm.BtnSearch.PerformClick()
        Assert.Equal({"王五" & BinglStatus.BinglFinished}, fm.lvBingl.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(3).Text & i.SubItems(5).Text))
        Assert.StartsWith("酸枣仁 15g", New BinglDataAdapter(fm.lvBingl.Items(0).Tag.ToString()).GetChufang())
        fm.Close()
    End Sub

    <Fact>
    Public Sub DifferentialDiagnosisTickedIsSavedToTheCase()
        UseStyle(AppNames.westmedicine)
        StartService()
        curUserID = "demo"
        fmMain = New frmMainC
        Dim id As String = SavedCase("头痛", "恶心")
        Dim fm As New frmSelInfo(id) With {.IsSureClosed = False}
        fm.Show()
        Dim diseases() As String = Nothing
        ' A second answerer is armed inside the dialog's handler, because Button2 raises a modal
        ' frmMsg while frmDiagnosis is still open.
        WhenDialog(Of frmDiagnosis)(Sub(d)
                                        Dim items = d.DiagItems.Controls.OfType(Of DiagItem)()
                                        diseases = items.Select(Function(i) i.LabDisease.Text).ToArray()
                                        ' 呕吐 is ticked under the first listed disease. The asserts
                                        ' then expect it in the saved case's symptoms and in the
                                        ' form's symptom boxes.
                                        items.First().Controls.OfType(Of CheckBox).First(Function(c) c.Text = "呕吐").Checked = True
                                        WhenDialog(Of frmMsg)(Sub(m) m.BtnOk.PerformClick())
                                        d.Button2.PerformClick()
                                    End Sub)
        fm.cmdDiagnosis.PerformClick()
        Assert.Equal({"1、 偏头痛", "2、 急性上呼吸道感染", "3、 急性胃肠炎"}, diseases)
        Assert.Contains("呕吐", New BinglDataAdapter(id).GetPatient().zss.Select(Function(z) z.ZSName))
        Assert.Contains("呕吐", fm.txtmainz.Text & "," & fm.txtnextz.Text)
        fm.Close()
        ' formstyle is put back to standard, since this test set it to westmedicine through
        ' UseStyle.
        formstyle = AppNames.standard
    End Sub
End Class
