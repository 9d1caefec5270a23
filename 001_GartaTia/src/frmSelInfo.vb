Imports System.Configuration
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Public Class frmSelInfo
    ''' <summary>
    ''' Created anew on each cmdDiagnosis click; its Closing handler copies the edited complaints
    ''' back into this form and refreshes the summary.
    ''' </summary>
    Friend WithEvents fmDiagnosis As frmDiagnosis
    Dim mPatient As oblavik.PatientInfo
    ''' <summary>
    ''' Doctor choice that SaveBingl writes to DrName: "会诊中心" selects the centre, and any other
    ''' value is the name picked in fmselancientry.
    ''' </summary>
    Dim CurrentOption As String = "会诊中心"
    ''' <summary>
    ''' Last name picked in fmselancientry; it is handed back to the picker as its starting
    ''' selection so that reopening it shows the previous choice.
    ''' </summary>
    Dim CurrentCheck As String = ""
    Public OpenReportFilter As String = "" '打开报表的唯一标识

    ''' <summary>
    ''' cfdata runs GetAllofDataFromServer on thrd and reports its progress through FinishGetData,
    ''' which cfdata_FinishGetData handles below.
    ''' </summary>
    Dim WithEvents cfdata As New clsGetCfData
    Dim WithEvents fmselancientry As New frmselancientry
    Dim thrd As Threading.Thread
    Dim thrd2 As Threading.Thread
    Dim ciAry As CaseItemList
    ''' <summary>
    ''' Stays False until cfdata reports "1"; until then Timer1 ticks neither count seconds nor open
    ''' the report.
    ''' </summary>
    Dim bstartime As Boolean
    ''' <summary>
    ''' The setter reloads the patient from the store and refills every control, so assigning an id,
    ''' as SaveBingl does after creating a record, re-reads the whole case.
    ''' </summary>
    Property BinglId() As String '绑定咨询ID
        Get
            Return mPatient.BinglId
        End Get
        Set(ByVal Value As String)
            Dim db As New BinglDataAdapter(Value)
            mPatient = db.GetPatient()
            InitBinglContent()
        End Set
    End Property
    ''' <summary>
    ''' Returns early when BinglId is -1 (a case not yet saved), leaving the controls as they are;
    ''' otherwise it fills the fields, the doctor choice, the two child forms and the summary.
    ''' </summary>
    Private Sub InitBinglContent()
        '初始化病历内容
        If mPatient.BinglId = -1 Then
            Exit Sub
        End If
        With mPatient
            Me.txtBinglID.Text = .BinglCode
            Me.txtName.Text = .FullName
            Me.combSex.Text = .Gender
            Me.txtWet.Text = .Wet
            Me.txtBirthday.Value = .Birthday
            Me.txtbornin.Text = .BornAddr
            Me.txtAddr.Text = .Address
            Me.txtPostcode.Text = .Postcode
            Me.txtTel.Text = .Telephone
            Me.txtmainz.Text = .body_mainzs
            Me.txtnextz.Text = .body_nextzs
            Me.NumUpD.Value = .WeiShu
            CurrentOption = .DrName
            ' A stored name other than the centre switches to the named-doctor option and seeds
            ' the picker with that name.
            If CurrentOption <> "会诊中心" Then
                CurrentCheck = CurrentOption
                RadioButton2.Checked = True
                fmselancientry.CheckValue = CurrentCheck
            End If
            Me.NumSum.Value = .JiLiang
        End With
        ' fmselzs and its item list need the case id before DataBind, which loads the items of
        ' that case.
        fmselzs.binglId = mPatient.BinglId
        fmselzs.CaseItemLists.binglId = mPatient.BinglId
        fmselzs.CaseItemLists.DataBind()
        fmRestrict.JinJiZheng = mPatient.jjz
        fmRestrict.WmItemList1.Content = mPatient.filter
        ' A non-empty summary enables report and diagnosis for a reopened case; an empty one
        ' leaves both buttons unchanged.
        TextBox1.Text = GetBinglSummary(mPatient.BinglId)
        If TextBox1.Text <> "" Then
            Me.cmdSubmit.Enabled = True
            Me.cmdDiagnosis.Enabled = True
        End If
    End Sub
    Friend WithEvents fmselzs As frmselzs
    Friend WithEvents fmRestrict As GartaTia.frmRestrict
    ''' <summary>
    ''' The child forms are created before InitBinglContent runs, because that method writes to
    ''' fmselzs and fmRestrict. The default "-1" opens a new case.
    ''' </summary>
    Public Sub New(Optional ByVal pBinglId As String = "-1")
        Me.InitializeComponent()
        Me.fmselzs = New frmselzs
        Me.fmselzs.IsSureClosed = False
        Me.fmRestrict = New GartaTia.frmRestrict
        Me.fmRestrict.IsSureClosed = False
        If pBinglId = "-1" Then
            mPatient = New oblavik.PatientInfo
            mPatient.BinglId = -1
            ' A new case shows a generated serial; mPatient.BinglId stays -1 until the first save
            ' returns a real id.
            Me.txtBinglID.Text = GenerateBinglSER()
        Else
            Dim db As New BinglDataAdapter(pBinglId)
            mPatient = db.GetPatient()
            InitBinglContent()
        End If

        ' cmdSubmit_Click has no Handles clause, so without this line the button would do nothing.
        AddHandler cmdSubmit.Click, AddressOf cmdSubmit_Click
    End Sub

    Private Sub cmdSelectModel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectModel.Click
        Cursor.Current = Cursors.WaitCursor
        ' The picker opens only after a successful save, because fmselzs binds to the saved
        ' BinglId, and a new case receives its id from that save.
        If SaveBingl() Then
            fmselzs.CaseItemLists.Clear()
            fmselzs.binglId = Me.BinglId
            fmselzs.CaseItemLists.binglId = Me.BinglId
            fmselzs.CaseItemLists.DataBind()
            fmselzs.Gender = combSex.Text
            fmselzs.MdiParent = fmMain
            fmselzs.Visible = True
            fmselzs.Show()
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Returns False only when one of the seven required fields is blank. Otherwise it copies the
    ''' form into mPatient, saves it under the current id and returns True.
    ''' </summary>
    Private Function SaveBingl() As Boolean

        If Trim(txtName.Text) = "" Or Trim(txtbornin.Text) = "" Or Trim(combSex.Text) = "" Or Trim(txtWet.Text) = "" Or _
                    Trim(txtBirthday.Text) = "" Or Trim(txtAddr.Text) = "" Or Trim(txtPostcode.Text) = "" Then
            CFMsgBox("患者信息填写不完整！", MessageBoxButtons.OK)
            Return False
        End If

        With mPatient
            ' The stored user id is curUserID passed through Cipher with a fixed key; cmdSubmit
            ' forwards this already-encoded value.
            .UserId = Cipher(curUserID, "lijfe")
            .BinglCode = Me.txtBinglID.Text
            .FullName = txtName.Text
            .Gender = combSex.Text
            .Wet = txtWet.Value
            .Birthday = txtBirthday.Value
            .BornAddr = Me.txtbornin.Text
            .Address = txtAddr.Text
            .Postcode = txtPostcode.Text
            .Telephone = txtTel.Text
            .body_mainzs = Me.txtmainz.Text
            .body_nextzs = Me.txtnextz.Text
            .WeiShu = Me.NumUpD.Value
            .JiLiang = Me.NumSum.Value
            .DrName = CurrentOption
            .PWJJ = chkpwjj.Checked
            ' txtDate holds Now() as text in the current culture, set in Load, and is read back in
            ' that culture.
            .JZDate = Date.Parse(Me.txtDate.Text, System.Globalization.CultureInfo.CurrentCulture)
            Dim db As New BinglDataAdapter(BinglId)
            db.SaveBaseInfo(mPatient)
            ' For a new case, BinglId reads "-1" while the adapter now holds, say, 57, so the
            ' property setter runs and reloads case 57 into the form; for an existing case the ids
            ' match and nothing is reloaded.
            If BinglId <> db.BinglId.ToString Then
                Me.BinglId = db.BinglId
            End If

        End With
        Me.Text = "报告-" & mPatient.FullName
        Return True

    End Function

    ''' <summary>
    ''' 生成报告: saves the case, hands the stored patient to cfdata and fetches the report on thrd
    ''' while the wait panel counts the seconds.
    ''' </summary>
    Private Sub cmdSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The patient is re-read from the store after saving, so cfdata gets the stored record,
        ' and then the fields below are laid over it from this form's current state.
        If Not SaveBingl() Then Exit Sub
        Dim db As New BinglDataAdapter(BinglId)
        Dim pi As oblavik.PatientInfo = db.GetPatient()
        db.Close()
        pi.UserId = mPatient.UserId
        pi.DrName = mPatient.DrName
        pi.PWJJ = mPatient.PWJJ
        ' The levels the two sliders show, moved or not.
        pi.level1 = TrackBar1.Value
        pi.level2 = TrackBar2.Value
        pi.jjz = mPatient.jjz
        pi.filter = mPatient.filter
        cfdata.patient = pi
        cfdata.BinglId = BinglId
        ' A range is sent only in the westmedicine layout, the one where the restriction panel is
        ' shown.
        If formstyle = AppNames.westmedicine Then cfdata.range = fmRestrict.ComputeRange
        ' Resets the tick count and makes the timer wait for the "1" status before it counts.
        guseTime = 0
        bstartime = False
        Me.Label10.Text = "【示例数据中心】 正在处理中......"
        Me.labtime1.Text = ""
        Me.Panel1.Visible = True
        Me.Panel1.BringToFront()
        Me.cmdSubmit.Enabled = False
        Me.Timer1.Enabled = True
        ' The fetch runs off the UI thread so the wait panel and Timer1 keep updating; as a
        ' background thread it does not keep the process alive on exit.
        thrd = New Threading.Thread(AddressOf cfdata.GetAllofDataFromServer)
        thrd.IsBackground = True
        thrd.Start()
    End Sub

    ''' <summary>
    ''' fmselzs takes its Gender from combSex, so the model button stays disabled until a sex is
    ''' chosen.
    ''' </summary>
    Private Sub combSex_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles combSex.SelectedIndexChanged
        If combSex.Text <> "" Then
            cmdSelectModel.Enabled = True
        Else
            cmdSelectModel.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Cancel on the wait panel: it stops the fetch thread, hides the panel and lets the user
    ''' submit again.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        thrd.Abort()
        Me.Label10.Text = "【示例数据中心】 正在处理中......"
        Me.Panel1.Visible = False
        Me.cmdSubmit.Enabled = True
    End Sub
    Dim guseTime As Integer
    ''' <summary>
    ''' Each tick after bstartime adds one to guseTime, shown as seconds. Once OpenReportFilter is
    ''' set, the timer stops and the report opens. For example, five ticks after "1" and then a "0"
    ''' show "5秒" and open the report on the next tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Any error in the tick moves on to the next line, so a failure while opening the report
        ' reaches the Err.Number check below.
        On Error Resume Next
        If bstartime Then
            guseTime = guseTime + 1
            Me.labtime1.Text = guseTime & "秒"
            If OpenReportFilter <> "" Then
                Timer1.Enabled = False
                Dim rstyle As String = "crystal"
                ' The "crystal" start value is overwritten. If the ReportStyle key is absent, Get
                ' returns Nothing, which does not equal "crystal", so the clsReport branch runs.
                rstyle = ConfigurationSettings.AppSettings.Get("ReportStyle")
                If rstyle = "crystal" Then
                    fmMain.fmReport = New frmReport("")
                    fmMain.fmReport.BinglId = OpenReportFilter
                    fmMain.fmReport.MdiParent = fmMain
                    fmMain.fmReport.Show()
                Else
                    Dim r As New clsReport
                    r.BinglId = OpenReportFilter
                    r.OpenReport()
                End If

                ' Cleared so that the report opens once per fetch.
                OpenReportFilter = ""
                Me.Panel1.Visible = False
                If Err.Number <> 0 Then CFMsgBox("打开咨询报告失败，导致该错误可能的原因是：" & Err.Description, MessageBoxButtons.OK)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Chooses the panel for formstyle: westmedicine moves its panel to the standard panel's place
    ''' and hides the standard one. It forces a logon when no user is set, and stops before filling
    ''' the date if there is still none.
    ''' </summary>
    Private Sub frmSelInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If formstyle = AppNames.standard Then
            PanWestMedicine.Visible = False
        End If

        If formstyle = AppNames.westmedicine Then
            PanWestMedicine.Top = PanStandard.Top
            PanStandard.Visible = False
        End If
        If curUserID = "" Then
            Dim f_logon As New frmLogon
            If f_logon.Inifaild = False Then
                f_logon.ShowDialog()
            End If
        End If
        If curUserID = "" Then
            Exit Sub
        End If
        Me.txtDate.Text = Now()
        If mPatient.BinglId = 0 Then
            txtName.Text = ""
            combSex.Text = "男"
            txtWet.Text = "60"
            txtbornin.Text = ""
            txtAddr.Text = ""
            txtPostcode.Text = ""
            txtTel.Text = ""
            txtmainz.Text = ""
            txtnextz.Text = ""
        End If
        fmselzs.Text = Me.Text & " 采集疾病信息"
    End Sub

    ''' <summary>
    ''' "0" means the data is ready: the case id is stored for Timer1 to open. "1" starts the
    ''' seconds count. Any other value is shown as the message and stops the timer. The report opens
    ''' only once bstartime is set, so a "0" takes effect only after a "1".
    ''' </summary>
    Private Sub cfdata_FinishGetData(ByVal Rtnval As String) Handles cfdata.FinishGetData

        Select Case Rtnval
            Case "0"
                OpenReportFilter = cfdata.BinglId
                Me.Label10.Text = "打开咨询报告......"
                Me.labtime1.Visible = True
                Me.cmdSubmit.Enabled = True
            Case "1"
                bstartime = True
            Case Else
                Me.Timer1.Enabled = False
                Me.Label10.Text = Rtnval
                Me.cmdSubmit.Enabled = True
        End Select
    End Sub

#Region "处方编辑"

    ''' <summary>
    ''' Copies the complaints back and refreshes the summary. Report and diagnosis are enabled only
    ''' when a doctor choice exists and at least one complaint is filled in.
    ''' </summary>
    Private Sub fmselzs_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles fmselzs.Closing
        ciAry = fmselzs.CaseItemLists
        Me.txtmainz.Text = fmselzs.mainzs
        Me.txtnextz.Text = fmselzs.nextzs
        TextBox1.Text = GetBinglSummary(Me.BinglId)
        If Me.CurrentOption <> "" And (Me.txtmainz.Text <> "" Or Me.txtnextz.Text <> "") Then
            Me.cmdSubmit.Enabled = True
            Me.cmdDiagnosis.Enabled = True
        Else
            Me.cmdSubmit.Enabled = False
            Me.cmdDiagnosis.Enabled = False
        End If
    End Sub
    Private Sub fmDiagnosis_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles fmDiagnosis.Closing
        Me.txtmainz.Text = fmDiagnosis.mainzs
        Me.txtnextz.Text = fmDiagnosis.nextzs
        TextBox1.Text = GetBinglSummary(Me.BinglId)
    End Sub
#End Region

    ''' <summary>
    ''' The result is not used; SaveBingl shows its own message when a field is missing.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        SaveBingl()

    End Sub

    ''' <summary>
    ''' Closing the picker with no selection keeps the previous doctor choice.
    ''' </summary>
    Private Sub fmselancientry_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fmselancientry.Closed
        If fmselancientry.CheckValue <> "" Then
            CurrentCheck = fmselancientry.CheckValue
            CurrentOption = CurrentCheck
        End If

    End Sub

    ''' <summary>
    ''' When checked, opens the picker modally, and its Closed handler updates CurrentOption before
    ''' the check below. Otherwise it falls back to the centre. Submit then follows the same rule as
    ''' fmselzs_Closing.
    ''' </summary>
    Private Sub RadioButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        If RadioButton2.Checked Then
            fmselancientry.CheckValue = CurrentCheck
            fmselancientry.ShowDialog()
        Else
            CurrentOption = "会诊中心"
        End If
        If Me.CurrentOption <> "" And (Me.txtmainz.Text <> "" Or Me.txtnextz.Text <> "") Then
            Me.cmdSubmit.Enabled = True
        Else
            Me.cmdSubmit.Enabled = False
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' Only ticking it picks the centre; it is unticked when a case with other doctors opens.
        If RadioButton1.Checked Then CurrentOption = "会诊中心"
        If Me.txtmainz.Text <> "" Or Me.txtnextz.Text <> "" Then
            Me.cmdSubmit.Enabled = True
        Else
            Me.cmdSubmit.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Registers this window with the main form as its current one.
    ''' </summary>
    Private Sub frmSelInfo_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        fmMain.current_frmSelInfo = Me
    End Sub

    ''' <summary>
    ''' Stores the level on mPatient; Label19 is shared with TrackBar2, so it describes whichever
    ''' slider moved last. Values outside 0–2 leave the label unchanged.
    ''' </summary>
    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        mPatient.level1 = TrackBar1.Value
        Select Case TrackBar1.Value
            Case 0
                Me.Label19.Text = "未排除禁忌证+慎用证"
            Case 1
                Me.Label19.Text = "未排除禁忌证"
            Case 2
                Me.Label19.Text = "已排除禁忌证+慎用证"
        End Select
    End Sub

    Private Sub TrackBar2_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar2.Scroll
        mPatient.level2 = TrackBar2.Value
        Select Case TrackBar2.Value
            Case 0
                Me.Label19.Text = "未排除禁忌药物+慎用药物"
            Case 1
                Me.Label19.Text = "已排除禁忌药物"
            Case 2
                Me.Label19.Text = "已排除禁忌药物+慎用药物"
        End Select
    End Sub

    ''' <summary>
    ''' sex is 1 unless "女" is chosen, which gives 0. Age is only the difference in years, so a
    ''' patient born in December reads one year older all through the following January to November.
    ''' The service call runs synchronously before the modal report opens.
    ''' </summary>
    Private Sub cmdDiagnosis_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDiagnosis.Click
        Me.Cursor = Cursors.WaitCursor
        Dim sex As Int16 = 1
        Dim Age As Int16 = 30
        If Me.combSex.Text = "女" Then
            sex = 0
        End If
        Age = Now.Year - Me.txtBirthday.Value.Year

        fmDiagnosis = New frmDiagnosis(cfsv.wDiagnosisService(Me.txtmainz.Text, Me.txtnextz.Text, sex, Age))
        fmDiagnosis.Text = Me.Text & " 鉴别诊断报告"
        fmDiagnosis.mainzs = Me.txtmainz.Text
        fmDiagnosis.nextzs = Me.txtnextz.Text
        fmDiagnosis.BinglId = mPatient.BinglId
        fmDiagnosis.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The same fmRestrict instance is shown again each time, so its earlier settings remain.
    ''' </summary>
    Private Sub btnRestrict_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRestrict.Click
        fmRestrict.MdiParent = fmMain
        fmRestrict.Visible = True
        fmRestrict.Show()
    End Sub

    ''' <summary>
    ''' A cancelled close keeps the previous restrictions, and cmdSubmit sends whatever mPatient.jjz
    ''' and filter then hold.
    ''' </summary>
    Private Sub fmRestrict_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles fmRestrict.Closing
        If fmRestrict.Cancel = False Then
            mPatient.jjz = fmRestrict.JinJiZheng
            mPatient.filter = fmRestrict.WmItemList1.Content
        End If
    End Sub
End Class
