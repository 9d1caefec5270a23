' Hosts the main MDI window behind a borderless, custom-drawn frame. Mouse presses and
' double-clicks on the title images are passed to Windows as caption clicks, and the picture
' buttons swap hover images and open or reuse child forms. Timer1 scrolls a news ticker on
' LinkLabel1 from the adv array, which RockMessage refills from a remote XML feed each time the
' ticker rests. Load and Button1 compare a remote update-info version with the configured Version
' setting, and Timer2 slides the update notice away. The disease search turns comma-separated
' names into a parameterized query on a local Jet database and writes the matching rows to an XML
' file for display.
Option Strict Off
Option Explicit On 
Imports System.Xml
Imports System.Data.OleDb
Imports GartaTia.oblavik
Imports System.IO
Public Class frmMainW
    ''' <summary>
    ''' Win32 non-client mouse messages; sending one with HTCAPTION makes Windows handle a click on
    ''' an ordinary control as a click on a real caption bar.
    ''' </summary>
    Const WM_NCLBUTTONDOWN As Integer = &HA1
    Const WM_NCLBUTTONDBLCLK As Integer = &HA3
    Const WM_NCRBUTTONDBLCLK As Integer = &HA6
    Const HTCAPTION As Decimal = 2
    ''' <summary>
    ''' One ticker item. Url holds either a web address or the marker "Check Internet Connection",
    ''' which LinkLabel1_Click handles by opening network settings.
    ''' </summary>
    Public Structure Advertise
        Dim Text As String
        Dim Url As String
        Dim ForeColor As Color
    End Structure
    ''' <summary>
    ''' Stays Nothing until RockMessage first fills it. After Timer1 shows item k, curIndex is k+1,
    ''' so the item on screen is curIndex-1, and LinkLabel1_MouseLeave relies on that.
    ''' </summary>
    Private adv() As Advertise
    Private curIndex As Int16 = 0

    ''' <summary>
    ''' True while the last feed load succeeded. When it is False, adv ends with one extra "check
    ''' network" item, which the next successful load removes.
    ''' </summary>
    Private NetConnectFlag As Boolean = True
    ''' <summary>
    ''' Set to 3 only in the constructor; the ticker hover handlers act only when it equals 3.
    ''' </summary>
    Private newstatus As Int16
    ''' <summary>
    ''' WithEvents lets Handles clauses such as fmprice.Closed attach to whichever instance is
    ''' currently assigned to the field.
    ''' </summary>
    Public WithEvents fmReport As frmReport
    Public WithEvents fmBrowBingl As frmBrowBingl
    Public WithEvents dgselect As dlgSelecter
    Public WithEvents fmselzs As frmselzs
    Public WithEvents fmprice As frmPrice
    Public WithEvents fmMuch As frmMuch
    Public WithEvents current_frmSelInfo As frmSelInfo
    ''' <summary>
    ''' Numbers the "new report" windows. It only increases, so titles keep counting up even after
    ''' earlier windows close.
    ''' </summary>
    Private max_frmSelInfo As Integer = 0
    Public Sub New()
        MyBase.New()
        InitializeComponent() '该调用是 Windows 窗体设计器所必需的
        Me.Width = 1024
        Me.Height = 760
        newstatus = 3
        ' Placeholder ticker text, shown until Timer1 loads the first real item.
        LinkLabel1.Text = " 正在与慈方服务器建立连接，请稍后......"
    End Sub

    <System.Runtime.InteropServices.DllImport("user32", EntryPoint:="ReleaseCapture", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Public Shared Sub ReleaseCapture()
    End Sub
    <System.Runtime.InteropServices.DllImport("user32", EntryPoint:="SendMessageA", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Public Shared Function SendMessage(ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function
    Private Sub PanTitle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanTitle.MouseDown
        ' Releases the mouse capture the control took on MouseDown, so the WM_NCLBUTTONDOWN sent
        ' next can start a normal window-move drag.
        ReleaseCapture()
        SendMessage(Me.Handle.ToInt64, WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub

    Private Sub PicMidTle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicMidTle.MouseDown
        ReleaseCapture()
        SendMessage(Me.Handle.ToInt64, WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub

    Private Sub frmMainW_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps the edge pictures pinned to the form's sides and bottom. At the default 1024×760
        ' size, PicMidTle is 424 wide and picbmedge is 644 wide.
        PicMidTle.Width = (Me.Width - 600)
        picledge.Height = (Me.Height - PanBK.Height)
        picredge.Left = (Me.Width - picredge.Width)
        picredge.Height = (Me.Height - PanBK.Height)
        picbledge.Left = 0
        picbledge.Top = (Me.Height - picbledge.Height)
        picbmedge.Top = (Me.Height - picbmedge.Height)
        picbmedge.Width = (Me.Width - 380)
        picbredge.Left = (Me.Width - picbredge.Width)
        picbredge.Top = (Me.Height - picbredge.Height)
    End Sub

    Private Sub PicMidTle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicMidTle.DoubleClick
        ReleaseCapture()
        ' A double-click on the custom title is sent as a caption double-click, so Windows handles
        ' it the same way it would for a real title bar.
        SendMessage(Me.Handle.ToInt64, WM_NCLBUTTONDBLCLK, HTCAPTION, 0)
    End Sub

    Private Sub PanTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanTitle.DoubleClick
        ReleaseCapture()
        SendMessage(Me.Handle.ToInt64, WM_NCLBUTTONDBLCLK, HTCAPTION, 0)
    End Sub

    Private Sub PicWinExt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinExt.Click
        ' The form closes only when CFMsgBox returns a true value for the OK/Cancel prompt.
        If CFMsgBox("确认要退出本服务系统吗？", MessageBoxButtons.OKCancel) Then
            Me.Close()
        End If
    End Sub
    Private Sub LinkLabel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel1.Click
        Dim url As String
        ' Tag is the current item's Url, set by Timer1_Tick; it is Nothing until the first item
        ' has been shown.
        If LinkLabel1.Tag Is Nothing Then
            Exit Sub
        End If
        url = LinkLabel1.Tag.ToString
        If url = "Check Internet Connection" Then
            ' Opens the Network Connections control panel applet.
            System.Diagnostics.Process.Start("RunDll32.exe", "shell32.dll,Control_RunDLL ncpa.cpl")
        Else
            Dim target As Uri = Nothing
            ' Only absolute http or https addresses from the feed are launched; any other value is
            ' ignored.
            If Uri.TryCreate(url, UriKind.Absolute, target) AndAlso (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
                System.Diagnostics.Process.Start(target.AbsoluteUri)
            End If
        End If
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        ' An interval of 5000 means the label was resting. This tick reloads the feed and then
        ' resumes scrolling at 100 ms per tick.
        If Me.Timer1.Interval = 5000 Then
            Me.RockMessage()
            Me.Timer1.Interval = 100
        End If
        ' Once the label's bottom edge has scrolled above the panel, the next item is loaded and
        ' placed at Top 25. After the last item, the index wraps to 0.
        If LinkLabel1.Top + LinkLabel1.Height < 1 Then
            If curIndex >= adv.Length Then
                curIndex = 0
            End If
            LinkLabel1.Text = adv(curIndex).Text
            LinkLabel1.ForeColor = adv(curIndex).ForeColor
            LinkLabel1.Tag = adv(curIndex).Url
            LinkLabel1.Top = 25
            curIndex += 1
        End If
        ' From Top 25, eight 2-pixel steps reach 9. This tick then sets the 5-second pause, and
        ' the subtraction below leaves the label resting at Top 7.
        If LinkLabel1.Top = 9 Then
            Me.Timer1.Interval = 5000
        End If
        LinkLabel1.Top = LinkLabel1.Top - 2
    End Sub

    Private Sub RockMessage()
        On Error GoTo L0
        Dim N As Int16
        Dim objXmlDoc As XmlDocument
        Dim root As XmlNode
        Dim i, j As Int16
        Dim attr As XmlAttribute
        Dim node As XmlNode
        objXmlDoc = New XmlDocument()
        ' With no resolver, DTDs and external entities in the feed are not fetched.
        objXmlDoc.XmlResolver = Nothing
        j = 0
        ' A failed download or parse jumps to L0, which appends the "check network" item.
        objXmlDoc.Load("http://www.docsvc-cn.example/news.xml")
        If Me.NetConnectFlag = False Then
            ' Drops the trailing error item added by the previous failure. With only that item
            ' present, j is -1 and the array becomes empty.
            j = adv.Length - 2
            ReDim Preserve adv(j)
        End If
        NetConnectFlag = True
        ' Index 1 is the root element when the feed begins with an XML declaration at index 0.
        root = objXmlDoc.ChildNodes.Item(1)
        For i = 0 To root.ChildNodes.Count - 1
            ' The array grows one item per child node, so its final length equals the feed's item
            ' count, even if the earlier list was longer.
            ReDim Preserve adv(i)
            node = root.ChildNodes.Item(i)
            adv(i).Text = node.InnerText
            attr = node.Attributes("fontcolor")
            If Not attr Is Nothing Then
                ' Expects "#RRGGBB" and skips the leading character. For example, "#FF8000" gives
                ' R=255, G=128, B=0. A malformed value raises an error that jumps to L0 partway
                ' through the loop.
                adv(i).ForeColor = Color.FromArgb(Convert.ToInt32(attr.Value.Substring(1, 2), 16), Convert.ToInt32(attr.Value.Substring(3, 2), 16), Convert.ToInt32(attr.Value.Substring(5, 2), 16))
            Else
                adv(i).ForeColor = Color.Blue
            End If
            attr = node.Attributes("url")
            If Not attr Is Nothing Then
                adv(i).Url = attr.Value
            Else
                adv(i).Url = "http://www.docsvc.example"
            End If
        Next
        Me.Timer1.Interval = 100
L0:
        ' Also reached after a successful load, with Err.Number 0, in which case nothing happens.
        If Err.Number Then
            ' Only the first failure after a success appends the error item, so repeated failures
            ' keep a single one.
            If NetConnectFlag = True Then
                If adv Is Nothing Then
                    ReDim adv(0)
                Else
                    ' Grows the array by one. For example, 4 items become 5, and N = 4 is the new
                    ' slot.
                    ReDim Preserve adv(adv.Length)
                End If
                N = adv.Length - 1
                adv(N).Text = "请检查网络连接......"
                adv(N).Url = "Check Internet Connection"
            End If
            NetConnectFlag = False
        End If
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub LinkLabel1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel1.MouseEnter
        ' Hovering pauses the ticker and highlights the text so the user can click the current
        ' item.
        If newstatus = 3 Then
            LinkLabel1.ForeColor = System.Drawing.Color.Brown
            Me.Timer1.Enabled = False
        End If
    End Sub

    Private Sub LinkLabel1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel1.MouseLeave
        On Error Resume Next
        If newstatus = 3 Then
            ' Restores the color of the item on screen, which is adv(curIndex - 1). Errors here
            ' are skipped, for example when no item has been shown yet.
            LinkLabel1.ForeColor = adv(curIndex - 1).ForeColor
            Me.Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each toolbar picture swaps within an image-list pair: the odd index while hovered, and the
    ''' even index just before it at rest.
    ''' </summary>
    Private Sub PicNew_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicNew.MouseEnter
        PicNew.Image = ImageList1.Images.Item(1)
    End Sub

    Private Sub PicNew_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicNew.MouseLeave
        PicNew.Image = ImageList1.Images.Item(0)
    End Sub

    Private Sub PicSearch_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicSearch.MouseEnter
        PicSearch.Image = ImageList1.Images.Item(3)
    End Sub

    Private Sub PicSearch_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicSearch.MouseLeave
        PicSearch.Image = ImageList1.Images.Item(2)
    End Sub

    Private Sub PicXymemo_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicXymemo.MouseEnter
        PicXymemo.Image = ImageList1.Images.Item(5)
    End Sub

    Private Sub PicXymemo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicXymemo.MouseLeave
        PicXymemo.Image = ImageList1.Images.Item(4)
    End Sub

    Private Sub PicAstant_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicAstant.MouseEnter
        PicAstant.Image = ImageList1.Images.Item(7)
    End Sub

    Private Sub PicAstant_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicAstant.MouseLeave
        PicAstant.Image = ImageList1.Images.Item(6)
    End Sub

    Private Sub PicMuch_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicMuch.MouseEnter
        PicMuch.Image = ImageList1.Images.Item(9)
    End Sub

    Private Sub PicMuch_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicMuch.MouseLeave
        PicMuch.Image = ImageList1.Images.Item(8)
    End Sub

    Private Sub PicWinMax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinMax.Click
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
        Else
            ' Caps the maximized size at the primary screen's working area, which excludes the
            ' taskbar, so the borderless form does not cover it.
            Me.MaximumSize = New System.Drawing.Size(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height)
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    Private Sub PicWinMax_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinMax.MouseEnter
        ' The icon depends on the window state: images 3/2 when normal and 7/6 when maximized, for
        ' hover and rest.
        If Me.WindowState = FormWindowState.Maximized Then
            PicWinMax.Image = ImageList2.Images.Item(7)
        End If
        If Me.WindowState = FormWindowState.Normal Then
            PicWinMax.Image = ImageList2.Images.Item(3)
        End If

    End Sub

    Private Sub PicWinMax_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinMax.MouseLeave
        If Me.WindowState = FormWindowState.Maximized Then
            PicWinMax.Image = ImageList2.Images.Item(6)
        End If
        If Me.WindowState = FormWindowState.Normal Then
            PicWinMax.Image = ImageList2.Images.Item(2)
        End If
    End Sub

    Private Sub PicWinMin_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinMin.MouseEnter
        PicWinMin.Image = ImageList2.Images.Item(1)
    End Sub

    Private Sub PicWinMin_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinMin.MouseLeave
        PicWinMin.Image = ImageList2.Images.Item(0)
    End Sub

    Private Sub PicWinMin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub PicWinExt_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinExt.MouseEnter
        PicWinExt.Image = ImageList2.Images.Item(5)
    End Sub

    Private Sub PicWinExt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinExt.MouseLeave
        PicWinExt.Image = ImageList2.Images.Item(4)
    End Sub


    Private Sub PicNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicNew.Click
        On Error GoTo L0
        Dim StrTitle As String
        ' With no user logged in, the logon dialog is shown unless it reports that its
        ' initialization failed.
        If curUserID = "" Then
            Dim logonfm As New frmLogon
            If Not logonfm.Inifaild Then
                logonfm.ShowDialog()
            End If
        End If

        ' Re-checked because the logon dialog may have set curUserID. If the user is still not
        ' logged in, no window opens.
        If Not (curUserID = "") Then
            max_frmSelInfo += 1
            ' For example, the third window opened in this session is titled "新建报告-3".
            StrTitle = "新建报告" + "-" + CStr(max_frmSelInfo)
            current_frmSelInfo = New frmSelInfo("-1")
            current_frmSelInfo.Text = StrTitle
            current_frmSelInfo.MdiParent = Me
            current_frmSelInfo.Show()
        End If
L0:
        If Err.Number Then
            CFMsgBox("新建报告失败，导致该错误可能的原因是：" + Err.Description, MessageBoxButtons.OK)
        End If
    End Sub
    Private Sub PicWan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWan.Click
        System.Diagnostics.Process.Start("www.docsvc.example")
    End Sub

    Private Sub PicSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicSearch.Click
        ' Keeps a single instance. A new one is created only when none exists or the old one was
        ' disposed; otherwise the existing one is brought forward.
        If fmBrowBingl Is Nothing OrElse fmBrowBingl.IsDisposed = True Then
            fmBrowBingl = New frmBrowBingl
            fmBrowBingl.MdiParent = Me
            fmBrowBingl.Show()
        End If
        fmBrowBingl.Activate()
    End Sub

    Private Sub PicXymemo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicXymemo.Click

        Dim JBM As String
        Dim i As Int16
        Dim adapterXy As OleDbDataAdapter
        Dim cmdXy As OleDbCommand
        Dim sqlXY As String
        Dim DsXy As DataSet
        Dim swxy As StreamWriter
        Dim XypathFile As String
        Dim Xywhere As String
        Dim Xytable As DataTable
        Dim Keywords() As String
        Dim XyParams As New List(Of String)
        JBM = InputBox("请输入病名：", "检索疾病资料")

        If JBM = "" Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' The connection is created on first use and reused by later searches.
        If cnxy Is Nothing Then
            cnxy = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Application.StartupPath & "\xyzl.db" & "; Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        End If
        ' Empty pieces are skipped. For example, "a,,b" gives two LIKE clauses joined by OR, with
        ' the parameters "%a%" and "%b%".
        Keywords = Split(JBM, ",")
        For i = LBound(Keywords) To UBound(Keywords)
            If Not Keywords(i) = "" Then
                Xywhere = Xywhere & "((xydetail.疾病名称) like ?) OR "
                XyParams.Add("%" & Keywords(i) & "%")
            End If
        Next
        If Not Xywhere = "" Then
            ' Removes the trailing " OR " (4 characters). If every piece was empty, such as input
            ' ",", the search exits with no query.
            Xywhere = Strings.Left(Xywhere, Len(Xywhere) - 4)
            sqlXY = "SELECT xydetail.* FROM(xydetail) WHERE " & Xywhere
        Else
            Exit Sub
        End If
        cmdXy = New OleDbCommand(sqlXY, cnxy)
        For Each XyParam As String In XyParams
            ' OleDb binds "?" placeholders by position, so the parameters must be added in the
            ' same order as the clauses.
            cmdXy.Parameters.AddWithValue("?", XyParam)
        Next
        adapterXy = New OleDbDataAdapter
        DsXy = New DataSet("西医诊断相关资料")
        adapterXy.SelectCommand = cmdXy
        Xytable = New DataTable("西医资料")
        DsXy.Tables.Add(Xytable)
        ' Fill opens and closes the connection itself when it is not already open.
        adapterXy.Fill(Xytable)
        If DsXy Is Nothing Then
            Exit Sub
        End If
        XypathFile = Application.StartupPath & "\xyDetail.xml"
        ' Overwrites the same file on every search; the stylesheet line below makes a browser
        ' render it through xyDetail.xsl.
        swxy = File.CreateText(XypathFile)
        swxy.WriteLine("<?xml version='1.0'?>")
        swxy.WriteLine("<?xml-stylesheet type='text/xsl' href='xyDetail.xsl'?>")
        swxy.WriteLine("<西医相关资料>")
        For i = 0 To DsXy.Tables(0).Rows.Count - 1
            swxy.WriteLine("<西医资料>")
            ' Columns are read by position: 0 is the disease name, which is escaped for XML; 1 and
            ' 2 go through formatfastr.
            swxy.WriteLine("<疾病名称>" & System.Security.SecurityElement.Escape(DsXy.Tables(0).Rows(i).Item(0).ToString) & "</疾病名称>")
            swxy.WriteLine("<临床表现>" & formatfastr(DsXy.Tables(0).Rows(i).Item(1).ToString) & "</临床表现>")
            swxy.WriteLine("<治疗方案>" & formatfastr(DsXy.Tables(0).Rows(i).Item(2).ToString) & "</治疗方案>")
            swxy.WriteLine("</西医资料>")
        Next
        swxy.WriteLine("</西医相关资料>")
        swxy.Close()
        ' Opens the generated file with the handler Windows associates with it.
        System.Diagnostics.Process.Start("file://" & Application.StartupPath & "\xyDetail.xml")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PicAstant_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicAstant.Click
        ' Single instance, opened 800 pixels wide. fmprice_Closed clears the field so that the
        ' next click builds a new form.
        If fmprice Is Nothing OrElse fmprice.IsDisposed = True Then
            fmprice = New frmPrice
            fmprice.Width = 800
            fmprice.MdiParent = Me
            fmprice.Show()
        Else
            fmprice.Activate()
        End If

    End Sub

    Private Sub PicMuch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicMuch.Click
        If fmMuch Is Nothing OrElse fmMuch.IsDisposed = True Then
            fmMuch = New frmMuch
            fmMuch.MdiParent = Me
            fmMuch.Show()
        Else
            fmMuch.Activate()
        End If
    End Sub

    Private Sub fmprice_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles fmprice.Closed
        fmprice = Nothing
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        System.Diagnostics.Process.Start("www.docsvc.example/docpage/c84/200812/1219_84_1098.htm")
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error GoTo L0
        Dim LatestVersion As String
        Dim X As New XmlDocument()
        ' A missing key also compares equal to "" in VB, so both cases fall back to the built-in
        ' version string.
        CurVersion = System.Configuration.ConfigurationSettings.AppSettings.Get("Version")
        If CurVersion = "" Then
            CurVersion = "3.110901"
        End If
        X.XmlResolver = Nothing
        X.Load("http://www.docsvc-cn.example/download/LiveUpdate3/LiveUpdateInfo.xml")
        ' The latest version is read from the first attribute of the UpdateFileList root element.
        LatestVersion = X.SelectSingleNode("UpdateFileList").Attributes(0).Value
        ' Version needs two to four numeric parts. "3.110901" parses as major 3, minor 110901; an
        ' unparsable string raises an error that jumps to L0.
        If New Version(CurVersion).CompareTo(New Version(LatestVersion)) < 0 Then
            System.Diagnostics.Process.Start(Application.StartupPath + "//liveupdate3.exe")
        Else
            MessageBox.Show("目前已经是最新版本(V" & CurVersion & ")！", "LiveUpdate", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
L0:
        If Err.Number > 0 Then ReportUpdateInfoError()
    End Sub

    Private Sub PictureBox1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseEnter
        PictureBox1.Image = ImageList1.Images.Item(11)
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        PictureBox1.Image = ImageList1.Images.Item(10)
    End Sub

    Private Sub current_frmSelInfo_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles current_frmSelInfo.Closed

    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        ' Shown modally, so the main window waits until it closes.
        Dim db As New frmRecover()
        db.ShowDialog()
    End Sub

    Private Sub PictureBox3_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.MouseLeave
        PictureBox3.Image = ImageList1.Images.Item(14)
    End Sub

    Private Sub PictureBox3_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.MouseEnter
        PictureBox3.Image = ImageList1.Images.Item(15)
    End Sub

    Private Sub Label2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub PanToolbar_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanToolbar.Paint

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A manual update check, following the same steps as PictureBox2_Click.
        On Error GoTo L0
        Dim LatestVersion As String
        Dim X As New XmlDocument()
        CurVersion = System.Configuration.ConfigurationSettings.AppSettings.Get("Version")
        If CurVersion = "" Then
            CurVersion = "3.110901"
        End If
        X.XmlResolver = Nothing
        X.Load("http://www.docsvc-cn.example/download/LiveUpdate3/LiveUpdateInfo.xml")
        LatestVersion = X.SelectSingleNode("UpdateFileList").Attributes(0).Value
        ' Same version comparison as at load. When the server is newer, Timer2 slides the notice
        ' panel away after the updater starts.
        If New Version(CurVersion).CompareTo(New Version(LatestVersion)) < 0 Then
            System.Diagnostics.Process.Start(Application.StartupPath + "//liveupdate3.exe")
            Timer2.Enabled = True
        Else
            MessageBox.Show("目前已经是最新版本(V" & CurVersion & ")！", "LiveUpdate", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
L0:
        ' As at load, a failed fetch or an update info without the node is reported, not thrown.
        If Err.Number > 0 Then ReportUpdateInfoError()
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Starts the slide that moves the update notice off the bottom of the form.
        Timer2.Enabled = True
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Moves Panel1 down 10 pixels per tick and stops once its top reaches the form's height.
        ' For example, from 600 on a 760-high form, it takes 16 ticks.
        If Panel1.Top < Me.Height Then
            Panel1.Top += 10
        Else
            Timer2.Enabled = False
        End If
    End Sub

    Private Sub frmMainW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo L0
        Dim LatestVersion As String
        Dim X As New XmlDocument()
        X.XmlResolver = Nothing
        X.Load("http://www.docsvc-cn.example/download/LiveUpdate3/LiveUpdateInfo.xml")
        ' The remote version is fetched before the configured one is read, so a failed fetch skips
        ' the comparison entirely.
        LatestVersion = X.SelectSingleNode("UpdateFileList").Attributes(0).Value
        CurVersion = System.Configuration.ConfigurationSettings.AppSettings.Get("Version")
        If CurVersion = "" Then
            CurVersion = "3.110901"
        End If
        ' The versions are compared part by part as numbers, so "3.9" sorts before "3.10".
        If New Version(CurVersion).CompareTo(New Version(LatestVersion)) < 0 Then
            Label10.Text = "现在最新版本号为" & LatestVersion & "，建议您尽快升级为最新版本！"
        Else
            ' When the installed version is current, the notice is hidden and its slide timer
            ' stays off.
            Panel1.Visible = False
            Timer2.Enabled = False
        End If
L0:
        ' A failed fetch is reported, and the form still opens.
        If Err.Number > 0 Then ReportUpdateInfoError()
    End Sub
End Class
