' Lets the user find case records and act on them, either in the local database by date range and
' optional patient name, or on the remote service after login. A local search loads rows into a
' DataView. FillData then redraws the list from it through a catalog filter, which the radio
' buttons change without querying again. The visibility of ToolBar2 doubles as the mode flag: it
' is shown only after a remote search, and the Delete key and double-click branch on it. Reports
' open either in an MDI frmReport or through clsReport, chosen by the ReportStyle app setting at
' each use.
Imports System.Data.OleDb

Public Class frmBrowBingl

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private muchnode As System.Xml.XmlNode
    ''' <summary>
    ''' Default only; each report-opening path overwrites it from the ReportStyle app setting, so
    ''' any other value, including a missing setting, selects clsReport.
    ''' </summary>
    Private reportStyle As String = "crystal"

    ''' <summary>
    ''' Deletes every selected case from storage and from the list after one confirmation; nothing
    ''' happens with an empty selection or on Cancel.
    ''' </summary>
    Private Sub delcurbingl()
        If lvBingl.SelectedItems.Count = 0 Then Exit Sub
        If CFMsgBox("确认要删除选中的病例吗？", MessageBoxButtons.OKCancel) = False Then Exit Sub
        Dim itemcount As Integer = lvBingl.SelectedItems.Count
        Dim i As Integer
        ' Walks the selection from last to first because each Remove shrinks SelectedItems. With
        ' three selected, i runs 3, 2, 1 and index i - 1 stays valid each time, while a forward
        ' loop would skip items and run past the end.
        For i = itemcount To 1 Step -1
            Dim bingl As New BinglDataAdapter(lvBingl.SelectedItems(i - 1).Tag.ToString)
            bingl.DelBingl()
            lvBingl.Items.Remove(lvBingl.SelectedItems(i - 1))
        Next
    End Sub
    ''' <summary>
    ''' Toolbars are usable only while at least one row is selected, since their actions read
    ''' SelectedItems(0).
    ''' </summary>
    Private Sub lvBingl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvBingl.SelectedIndexChanged
        If Me.lvBingl.SelectedItems.Count > 0 Then
            Me.ToolBar1.Enabled = True
            Me.ToolBar2.Enabled = True
        Else
            Me.ToolBar1.Enabled = False
            Me.ToolBar2.Enabled = False
        End If

    End Sub

    Private Sub lvBingl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvBingl.DoubleClick
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' ToolBar2 is visible only after a remote search, so this branch handles remote rows whose
        ' Tag is a remote case id.
        If Me.ToolBar2.Visible Then
            If CFMsgBox("远程存储的病例需要导入本地病例库后才可进行预览，现在要导入本地病例库吗？", MessageBoxButtons.OKCancel) = True Then
                Dim binglb As New BinglDataAdapter("-1")
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                reportStyle = System.Configuration.ConfigurationSettings.AppSettings.Get("ReportStyle")
                If reportStyle = "crystal" Then
                    ModGena.fmMain.fmReport = New frmReport("")
                    ' ImportBingl copies the remote case into the local store, and its return
                    ' value is the local id the report opens.
                    ModGena.fmMain.fmReport.BinglId = binglb.ImportBingl(CInt(Me.lvBingl.SelectedItems(0).Tag.ToString))
                    ModGena.fmMain.fmReport.MdiParent = ModGena.fmMain
                    ModGena.fmMain.fmReport.Show()
                Else
                    Dim rp As New clsReport
                    rp.BinglId = binglb.ImportBingl(CInt(Me.lvBingl.SelectedItems(0).Tag.ToString))
                    rp.OpenReport()
                End If
            End If
        Else
            ' Local rows carry the huanze Id in Tag; a row without one opens nothing.
            If Not (Me.lvBingl.SelectedItems(0).Tag Is Nothing) Then
                reportStyle = System.Configuration.ConfigurationSettings.AppSettings.Get("ReportStyle")
                If reportStyle = "crystal" Then
                    ModGena.fmMain.fmReport = New frmReport("")
                    ModGena.fmMain.fmReport.BinglId = Me.lvBingl.SelectedItems(0).Tag.ToString
                    ModGena.fmMain.fmReport.MdiParent = ModGena.fmMain
                    ModGena.fmMain.fmReport.Show()
                Else
                    Dim rp As New clsReport
                    rp.BinglId = Me.lvBingl.SelectedItems(0).Tag.ToString
                    rp.OpenReport()
                End If
            End If
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Any ToolBar2 button imports all selected remote cases after one confirmation, building one
    ''' adapter per item; each item's Tag must convert with CInt.
    ''' </summary>
    Private Sub ToolBar2_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick
        Dim itemcount As Integer = lvBingl.SelectedItems.Count
        If itemcount = 0 Then Exit Sub
        If CFMsgBox("确认要导入所有选中的病例吗？", MessageBoxButtons.OKCancel) = False Then Exit Sub
        Dim i As Integer
        For i = 1 To itemcount
            Dim bingl As New BinglDataAdapter("-1")
            bingl.ImportBingl(CInt(Me.lvBingl.SelectedItems(i - 1).Tag.ToString))
        Next

    End Sub


    Private Sub BtnDraft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Redraws the list from the current dvBingl through a RowFilter expression, reading columns in
    ''' query order: catalog, jzhendate, BinglID, name, xingb, Id. Subitems 1 to 4 show date, case
    ''' code, name and gender, Tag holds Id, and subitem 5 holds the catalog that ToolBar1 reads
    ''' back.
    ''' </summary>
    Private Sub FillData(Optional ByVal filter As String = "")
        Me.dvBingl.RowFilter = filter
        Me.lvBingl.Items.Clear()
        Dim j As Int16
        For j = 0 To Me.dvBingl.Count - 1
            Dim lvitem As ListViewItem
            Select Case ModGena.formstyle
                Case AppNames.standard
                    ' Catalog picks the icon. Standard uses catalogs 0 to 2 directly, while
                    ' westmedicine uses 3 to 5 shifted down by three, so catalog 4 shows image 1.
                    lvitem = Me.lvBingl.Items.Add("", CInt(dvBingl(j)(0)))
                Case AppNames.westmedicine
                    lvitem = Me.lvBingl.Items.Add("", CInt(dvBingl(j)(0) - 3))
            End Select
            lvitem.SubItems.Add(Format(dvBingl(j)(1), "yyyy-MM-dd HH:mm:ss"))
            lvitem.SubItems.Add(dvBingl(j)(2))
            lvitem.SubItems.Add(dvBingl(j)(3))
            lvitem.SubItems.Add(dvBingl(j)(4))
            lvitem.Tag = dvBingl(j)(5)
            lvitem.SubItems.Add(dvBingl(j)(0))
        Next
    End Sub

    ''' <summary>
    ''' Holds the latest local search result; the radio buttons refilter it without a new query, and
    ''' each search replaces it.
    ''' </summary>
    Private dvBingl As New DataView

    ''' <summary>
    ''' Builds the local query. The start date is inclusive and the end is compared as less than the
    ''' next day, so rows from any time on the chosen end day are included: ending on day D gives
    ''' the bound D + 1 at midnight.
    ''' </summary>
    Private Sub BtnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSearch.Click
        Dim tmpCmdText As String
        If Me.txtBinglName.Text <> "" Then
            ' With a name, rows come oldest first; without one, newest first.
            tmpCmdText = "SELECT huanze.[catalog], huanze.jzhendate, huanze.BinglID, huanze.name, huanze.xingb, huanze.Id FROM huanze WHERE (((huanze.jzhendate)>=#" & Me.txtBinglDate.Value.ToString("yyyy-MM-dd") & "# And (huanze.jzhendate)< #" & Me.datend.Value.AddDays(1).ToString("yyyy-MM-dd") & "#)) AND name=? Order By huanze.jzhendate"
        Else
            tmpCmdText = "SELECT huanze.[catalog], huanze.jzhendate, huanze.BinglID, huanze.name, huanze.xingb, huanze.Id FROM huanze WHERE (((huanze.jzhendate)>= #" & Me.txtBinglDate.Value.ToString("yyyy-MM-dd") & "# And (huanze.jzhendate)< #" & Me.datend.Value.AddDays(1).ToString("yyyy-MM-dd") & "#)) Order By huanze.jzhendate DESC"
        End If
        ' The shared connection is closed first if an earlier call left it open, so Open is not
        ' called on an already open connection.
        If cn.State = ConnectionState.Open Then cn.Close()
        cn.Open()
        Dim searchCmd As New OleDbCommand(tmpCmdText, cn)
        ' OleDb binds parameters by position to the ? marker, so the name given here does not
        ' matter; the parameter is added only when the name query is used.
        If Me.txtBinglName.Text <> "" Then searchCmd.Parameters.AddWithValue("name", Me.txtBinglName.Text)
        Dim searchDa As New OleDbDataAdapter
        Dim searchDs As New DataSet
        searchDa.SelectCommand = searchCmd
        searchDa.Fill(searchDs)
        cn.Close()
        Me.dvBingl = searchDs.Tables(0).DefaultView
        ' Each search shows all catalogs of the current form style whatever radio button is
        ' checked, then switches the form to local mode.
        Select Case ModGena.formstyle
            Case AppNames.standard
                Me.FillData("catalog < 3")
            Case AppNames.westmedicine
                Me.FillData("catalog > 2")
        End Select
        Me.ToolBar1.Visible = True
        Me.Panel1.Visible = True
        Me.ToolBar2.Visible = False
    End Sub

    ''' <summary>
    ''' Each radio button narrows the last result to one catalog; the two form styles use matching
    ''' catalogs three apart, here 2 and 5.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Select Case ModGena.formstyle
            Case AppNames.standard
                Me.FillData("catalog = 2")
            Case AppNames.westmedicine
                Me.FillData("catalog = 5")
        End Select

    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Select Case ModGena.formstyle
            Case AppNames.standard
                Me.FillData("catalog = 0")
            Case AppNames.westmedicine
                Me.FillData("catalog = 3")
        End Select
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged

        Select Case ModGena.formstyle
            Case AppNames.standard
                Me.FillData("catalog = 1")
            Case AppNames.westmedicine
                Me.FillData("catalog = 4")
        End Select
    End Sub

    ''' <summary>
    ''' Restores the full catalog range of the current style.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        Select Case ModGena.formstyle
            Case AppNames.standard
                Me.FillData("catalog < 3")
            Case AppNames.westmedicine
                Me.FillData("catalog > 2")
        End Select
    End Sub

    Private Sub frmBrowBingl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts with the last seven days up to the end picker's value and runs a local search at
        ' once, so the form opens in local mode.
        Me.txtBinglDate.Value = Now.AddDays(-7)
        Me.BtnSearch_Click(Me, New System.EventArgs)
        ' Keeps ToolBar1 67 pixels above the form's bottom edge.
        Me.ToolBar1.Top = Me.Height - 67

    End Sub

    ''' <summary>
    ''' Queries the remote service for cases in the date range and name, prompting for login when no
    ''' user is set. If the user is still empty after the dialog, or frmLogon reports Inifaild,
    ''' nothing changes.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim fmLg As frmLogon
            If ModGena.curUserID = "" Then 'for no login
                fmLg = New frmLogon()

                If fmLg.Inifaild = False Then
                    fmLg.ShowDialog()

                End If
            End If
            If ModGena.curUserID <> "" Then
                Me.lvBingl.Items.Clear()
                Dim tmp As oblavik.PatientInfo()
                Select Case ModGena.formstyle
                    Case AppNames.standard
                        ' The user id goes through ModGena.Cipher before it is sent; the two form
                        ' styles call different service methods.
                        tmp = ModGena.cfsv.QueryPatients(ModGena.Cipher(ModGena.curUserID, "lijfe"), Me.txtBinglName.Text, Me.txtBinglDate.Value.ToString("yyyy-MM-dd"), Me.datend.Value.ToString("yyyy-MM-dd"))
                    Case AppNames.westmedicine
                        tmp = ModGena.cfsv.QueryPatientsV2(ModGena.Cipher(ModGena.curUserID, "lijfe"), Me.txtBinglName.Text, Me.txtBinglDate.Value.ToString("yyyy-MM-dd"), Me.datend.Value.ToString("yyyy-MM-dd"), 1)
                End Select

                ' A null result leaves the list empty but still switches to remote mode. Remote
                ' items get only four subitems, and Tag holds the remote BinglId.
                If Not (tmp Is Nothing) Then
                    Dim pat As oblavik.PatientInfo
                    For Each pat In tmp
                        Dim lvitem As ListViewItem
                        lvitem = Me.lvBingl.Items.Add("")
                        lvitem.Tag = pat.BinglId
                        lvitem.SubItems.Add(CStr(pat.JZDate))
                        lvitem.SubItems.Add(pat.BinglCode)
                        lvitem.SubItems.Add(pat.FullName)
                        lvitem.SubItems.Add(pat.Gender)
                    Next
                End If
                Me.ToolBar2.Visible = True
                Me.Panel1.Visible = False
                Me.ToolBar1.Visible = False
            End If
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch myerror As Exception
            Throw myerror
        End Try
    End Sub

    Private Sub frmBrowBingl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' In remote mode the Delete key does nothing, so only local rows can be deleted this way.
        If Me.ToolBar2.Visible = True Then Exit Sub
        If e.KeyCode = Keys.Delete Then
            delcurbingl()
        End If
    End Sub

    Private Sub ToolBar1_ButtonClick_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Button position selects the action: 0 opens a report, 1 opens the case for editing and 3
        ' deletes. Any other index only toggles the cursor.
        Select Case Me.ToolBar1.Buttons.IndexOf(e.Button)
            Case 0
                reportStyle = System.Configuration.ConfigurationSettings.AppSettings.Get("ReportStyle")
                If reportStyle = "crystal" Then
                    ModGena.fmMain.fmReport = New frmReport("")
                    ModGena.fmMain.fmReport.BinglId = Me.lvBingl.SelectedItems(0).Tag.ToString
                    ModGena.fmMain.fmReport.MdiParent = ModGena.fmMain
                    ModGena.fmMain.fmReport.Show()
                Else
                    Dim rp As New clsReport
                    rp.BinglId = Me.lvBingl.SelectedItems(0).Tag.ToString
                    rp.OpenReport()
                End If

            Case 1 ' copy new bingl from current
                Dim fmLg As frmLogon
                If ModGena.curUserID = "" Then 'for no login
                    fmLg = New frmLogon()
                    If fmLg.Inifaild = False Then
                        fmLg.ShowDialog()
                    End If
                End If
                If ModGena.curUserID <> "" Then
                    ' As with the remote search, the editor opens only once a user is logged in.
                    ModGena.fmMain.current_frmSelInfo = New frmSelInfo("-1")
                    ModGena.fmMain.current_frmSelInfo.Text = "报告-" + Me.lvBingl.SelectedItems(0).SubItems(3).Text
                    ' Subitem 5 is the catalog written by FillData; ToolBar1 is shown only in
                    ' local mode, where that subitem exists.
                    Dim catalog As Integer = Int32.Parse(Me.lvBingl.SelectedItems(0).SubItems(5).Text)
                    Dim newbingl As String
                    ' An unsubmitted case is reopened as it is. Any other case is copied, and the
                    ' copy is opened so the stored case stays unchanged.
                    If catalog = BinglStatus.BinglUnfinished Or catalog = BinglStatus.wBinglUnfinished Then
                        newbingl = Me.lvBingl.SelectedItems(0).Tag.ToString
                    Else
                        Dim binglx As New BinglDataAdapter(Me.lvBingl.SelectedItems(0).Tag.ToString)
                        newbingl = binglx.CopyBingl
                    End If
                    ' The form is built with "-1" and then given the reopened or copied id.
                    ModGena.fmMain.current_frmSelInfo.BinglId = newbingl
                    ModGena.fmMain.current_frmSelInfo.MdiParent = ModGena.fmMain
                    ModGena.fmMain.current_frmSelInfo.Show()
                End If

            Case 3
                Me.delcurbingl()
        End Select
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Holds the most recently opened prescription editor; WithEvents lets this form handle its
    ''' events.
    ''' </summary>
    Private WithEvents fmChufang As frmModifyCF
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        If Me.lvBingl.SelectedItems.Count = 0 Then Exit Sub
        Me.fmChufang = New frmModifyCF
        Me.fmChufang.BinglId = Me.lvBingl.SelectedItems(0).Tag.ToString
        Me.fmChufang.Show()
    End Sub

    ''' <summary>
    ''' Standard style hands the cash form the case id, while westmedicine loads the prescription
    ''' with ModGena.GetChufangById and passes that object.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        If Me.lvBingl.SelectedItems.Count = 0 Then Exit Sub
        Select Case ModGena.formstyle
            Case AppNames.standard
                Dim fmCash As New frmCash
                fmCash.BinglId = Me.lvBingl.SelectedItems(0).Tag.ToString
                fmCash.Show()

            Case AppNames.westmedicine
                Dim fmCash As New frmWCash
                fmCash.chufang = ModGena.GetChufangById(Me.lvBingl.SelectedItems(0).Tag.ToString)
                fmCash.Show()
        End Select

    End Sub

    Private Sub datend_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles datend.ValueChanged

    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub txtBinglDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBinglDate.ValueChanged

    End Sub
End Class
