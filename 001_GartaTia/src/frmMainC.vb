' Main MDI window: child report, search, price and other windows open from picture-box buttons,
' the borderless form is dragged and maximised through its title panels, a one-line news ticker
' scrolls, and a panel announces updates. The constructor opens the cn database connection. Load
' fetches the update info and leaves Panel1 for Timer2 to slide away. Timer1 animates LinkLabel1
' through the adv array, which RockMessage refills from a remote XML feed. RockMessage, Timer1 and
' the LinkLabel1 handlers share adv, curIndex and NetConnectFlag, and a failed fetch leaves one
' marker item that makes a click open the network settings.
Option Strict Off
Option Explicit On 

Imports System.Configuration
Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports System.Xml
Public Class frmMainC
    Private ConnectStatus As Boolean

    ''' <summary>
    ''' One ticker item: the shown text, the link a click opens, and its colour.
    ''' </summary>
    Structure Advertise
        Dim Text As String
        Dim Url As String
        Dim ForeColor As Color
    End Structure
    ''' <summary>
    ''' Stays Nothing until RockMessage first runs, so Timer1 and MouseLeave touch it under On Error
    ''' Resume Next.
    ''' </summary>
    Private adv() As Advertise
    ''' <summary>
    ''' Only ever increases, so each new report window gets a distinct number in its title, even
    ''' after earlier ones are closed.
    ''' </summary>
    Private max_frmSelInfo As Integer = 0
    ''' <summary>
    ''' Index of the next adv item to show. Timer1 advances it right after displaying an item, so
    ''' the item on screen is curIndex - 1.
    ''' </summary>
    Private curIndex As Short = 0
    ''' <summary>
    ''' True before any fetch and after a successful one. RockMessage uses it to append the error
    ''' marker only once and to remove it again on the next success.
    ''' </summary>
    Private NetConnectFlag As Boolean = True
    Private newstatus As Short = 3

    ''' <summary>
    ''' Non-client mouse messages. With HTCAPTION as the hit-test code, Windows treats a press as if
    ''' it landed on a real caption.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN = &HA1
    Private Const WM_NCLBUTTONDBLCLK = &HA3
    Private Const WM_NCRBUTTONDBLCLK = &HA6
    Public Declare Sub ReleaseCapture Lib "user32" ()
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal _
                         hwnd As Int32, ByVal wMsg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    Private Const HTCAPTION As Decimal = 2 'it is 2

    Public WithEvents fmReport As frmReport
    Public WithEvents fmBrowBingl As frmBrowBingl
    Public WithEvents dgselect As dlgSelecter
    Public WithEvents fmselzs As frmselzs
    Public WithEvents fmprice As frmPrice
    Public WithEvents fmMuch As frmMuch
    Public WithEvents current_frmSelInfo As frmSelInfo

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化

        Me.Width = 1024
        Me.Height = 760

        ' The connection is opened at once. If Open fails, the message is shown and the form is
        ' still built, with cn left closed.
        cn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Application.StartupPath & "\bingl.db; Jet OLEDB:Database Password=YOUR_BINGL_DB_PASSWORD")
        ConnectStatus = True
        Try
            cn.Open()
        Catch ex As Exception
            CFMsgBox(ex.Message, MessageBoxButtons.OK)
        End Try

        ' Placeholder text that scrolls until RockMessage has filled adv.
        LinkLabel1.Text = " 正在与博安服务器建立连接，请稍后......"
    End Sub

    ''' <summary>
    ''' ReleaseCapture frees the mouse from the panel, and the faked caption press then hands the
    ''' drag to Windows' own move loop, which lets the borderless form be moved.
    ''' </summary>
    Private Sub PanTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanTitle.MouseDown
        ReleaseCapture()
        SendMessage(CInt(Me.Handle.ToInt64), WM_NCLBUTTONDOWN, HTCAPTION, 0)

    End Sub

    Private Sub PicMidTle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ReleaseCapture()
        SendMessage(CInt(Me.Handle.ToInt64), WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub

    ''' <summary>
    ''' Keeps the edge images attached to the form's sides. At width 1024, for example, picbmedge
    ''' spans 955 pixels and sits 4 pixels above the bottom.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        picledge.Height = Me.Height - PanBK.Height

        picredge.Left = Me.Width - picredge.Width
        picredge.Height = Me.Height - PanBK.Height

        picbledge.Top = Me.Height - picbledge.Height

        picbmedge.Top = Me.Height - 4
        picbmedge.Width = Me.Width - 69
        picbredge.Left = Me.Width - picbredge.Width
        picbredge.Top = Me.Height - 4

    End Sub

    Private Sub PicMidTle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ReleaseCapture()
        SendMessage(CInt(Me.Handle.ToInt64), WM_NCLBUTTONDBLCLK, HTCAPTION, 0)
    End Sub
    ''' <summary>
    ''' A faked caption double-click makes Windows toggle maximise and restore, as on a normal title
    ''' bar.
    ''' </summary>
    Private Sub PanTitle_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanTitle.DoubleClick
        ReleaseCapture()
        SendMessage(CInt(Me.Handle.ToInt64), WM_NCLBUTTONDBLCLK, HTCAPTION, 0)
    End Sub

    Private Sub PicWinExt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinExt.Click
        ' The CFMsgBox result is treated as a Boolean, and only a confirmed answer reaches Close.
        If Not CFMsgBox("确认要退出本服务系统吗？", MessageBoxButtons.OKCancel) Then Exit Sub
        Close()
    End Sub

    Private Sub LinkLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1.Click
        If LinkLabel1.Tag Is Nothing Then Exit Sub
        Dim tag As String = LinkLabel1.Tag.ToString
        ' This marker Url is written by RockMessage when the feed cannot be loaded. It opens the
        ' network connections control panel.
        If tag = "Check Internet Connection" Then
            System.Diagnostics.Process.Start("RunDll32.exe", "shell32.dll,Control_RunDLL ncpa.cpl")
        Else
            Dim target As Uri = Nothing
            If Not Uri.TryCreate(tag, UriKind.Absolute, target) Then
                Uri.TryCreate("http://" & tag, UriKind.Absolute, target)
            End If
            If target IsNot Nothing AndAlso (target.Scheme = Uri.UriSchemeHttp OrElse target.Scheme = Uri.UriSchemeHttps) Then
                System.Diagnostics.Process.Start(target.AbsoluteUri)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each tick moves the label up 2 pixels. A new item enters at Top 25 and, after eight ticks
    ''' (25 - 8×2), reaches Top 9, where the interval becomes 5000 to hold it readable. The next
    ''' tick refetches the feed and resumes the 100 ms scroll until the label's bottom passes above
    ''' 0, and then the next item is loaded.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        ' An interval of 5000 means a pause has just ended, so the feed is reloaded once per item
        ' shown.
        If Me.Timer1.Interval = 5000 Then
            Me.RockMessage()
            Me.Timer1.Interval = 100
        End If

        If (LinkLabel1.Top + LinkLabel1.Height) < 0 Then
            ' Wraps to the first item, and also restarts at 0 when a reload made adv shorter than
            ' curIndex.
            If curIndex >= adv.Length Then curIndex = 0
            LinkLabel1.Text = adv(curIndex).Text
            LinkLabel1.ForeColor = adv(curIndex).ForeColor
            LinkLabel1.Tag = adv(curIndex).Url
            LinkLabel1.Top = 25
            curIndex = curIndex + 1
        End If
        If LinkLabel1.Top = 9 Then
            Timer1.Interval = 5000
        End If
        LinkLabel1.Top = LinkLabel1.Top - 2
    End Sub


    ''' <summary>
    ''' Rebuilds adv from the news feed. Any error, from the download or from a malformed colour,
    ''' jumps to L0. The success path also falls through to L0, but Err.Number is 0 there.
    ''' </summary>
    Private Overloads Sub RockMessage()
        On Error GoTo L0
        Dim nodeAttr As XmlAttribute
        Dim subitemNode As XmlNode
        Dim xmlItem As XmlNode
        Dim I As Short
        Dim InstCount As Short
        Dim xmlDoc As XmlDocument = New XmlDocument
        xmlDoc.XmlResolver = Nothing
        InstCount = 0
        xmlDoc.Load("http://www.vendor-cn.example/news.xml")
        If NetConnectFlag = False Then

            ' After a failure, the marker was appended as the last element. Shrinking to Length -
            ' 1 drops it, so 4 items plus the marker become 4.
            InstCount = adv.Length - 2
            ReDim Preserve adv(InstCount)
            NetConnectFlag = True
        Else
            NetConnectFlag = True
        End If

        ' ChildNodes(1) takes the second top-level node, which is the root element when the feed
        ' begins with an XML declaration.
        xmlItem = xmlDoc.ChildNodes(1)
        For I = 0 To xmlItem.ChildNodes.Count - 1
            ' Each pass sets the length to I+1, so adv ends with exactly one item per child. Items
            ' left from a longer earlier feed are dropped.
            ReDim Preserve adv(I)
            subitemNode = xmlItem.ChildNodes(I)
            adv(I).Text = subitemNode.InnerText
            nodeAttr = subitemNode.Attributes("fontcolor")
            If nodeAttr Is Nothing Then
                adv(I).ForeColor = Color.Blue
            Else
                ' Expects "#RRGGBB": "#FF8000" gives 255, 128, 0. A shorter or non-hex value
                ' throws, and the items already written are kept.
                adv(I).ForeColor = Color.FromArgb(Convert.ToInt32(nodeAttr.Value.Substring(1, 2), 16), Convert.ToInt32(nodeAttr.Value.Substring(3, 2), 16), Convert.ToInt32(nodeAttr.Value.Substring(5, 2), 16))
            End If
            nodeAttr = subitemNode.Attributes("url")
            If nodeAttr Is Nothing Then
                adv(I).Url = "http://www.vendor.example"
            Else
                adv(I).Url = nodeAttr.Value
            End If
        Next I
        Me.Timer1.Interval = 100
L0:
        If Err.Number Then
            ' Only the first failure in a row appends the marker. Later failures find the flag
            ' False, so the array does not grow on every retry.
            If NetConnectFlag = True Then
                If adv Is Nothing Then
                    ReDim adv(0)
                Else
                    ' Adds one slot at the end for the marker. The marker's ForeColor is left at
                    ' the structure default.
                    ReDim Preserve adv(adv.Length)
                End If
                InstCount = adv.Length - 1
                adv(InstCount).Text = "请检查网络连接......"
                adv(InstCount).Url = "Check Internet Connection"
            End If
            NetConnectFlag = False
        End If
    End Sub

    Private Sub LinkLabel1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel1.MouseEnter
        ' While newstatus is 3, hovering highlights the item and stops the ticker so it can be
        ' clicked.
        If Me.newstatus = 3 Then
            LinkLabel1.ForeColor = Color.Brown
            Me.Timer1.Enabled = False
        End If
    End Sub

    Private Sub LinkLabel1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel1.MouseLeave
        On Error Resume Next
        If Me.newstatus = 3 Then
            ' Restores the colour of the item on screen. When curIndex is 0 the index is -1, and
            ' the error is ignored.
            LinkLabel1.ForeColor = adv(curIndex - 1).ForeColor
            Me.Timer1.Enabled = True
        End If
    End Sub

    Private Sub PicNew_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicNew.MouseEnter
        ' ImageList1 holds pairs: the even index is the normal image and the next odd index is the
        ' hover image (0/1, 2/3 … 14/15).
        PicNew.Image = ImageList1.Images(1)
    End Sub

    Private Sub PicNew_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicNew.MouseLeave
        PicNew.Image = ImageList1.Images(0)
    End Sub

    Private Sub PicSearch_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicSearch.MouseEnter
        PicSearch.Image = ImageList1.Images(3)
    End Sub

    Private Sub PicSearch_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicSearch.MouseLeave
        PicSearch.Image = ImageList1.Images(2)
    End Sub

    Private Sub PicXymemo_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicXymemo.MouseEnter
        PicXymemo.Image = ImageList1.Images(5)
    End Sub

    Private Sub PicXymemo_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicXymemo.MouseLeave
        PicXymemo.Image = ImageList1.Images(4)
    End Sub

    Private Sub PicAstant_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicAstant.MouseEnter
        PicAstant.Image = ImageList1.Images(7)
    End Sub

    Private Sub PicAstant_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicAstant.MouseLeave
        PicAstant.Image = ImageList1.Images(6)
    End Sub

    Private Sub PicMuch_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicMuch.MouseEnter
        PicMuch.Image = ImageList1.Images(9)
    End Sub

    Private Sub PicMuch_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicMuch.MouseLeave
        PicMuch.Image = ImageList1.Images(8)
    End Sub

    Private Sub PicWinMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicWinMax.Click
        ' IIf returns Object, and CInt converts the chosen state back for WindowState.
        Me.WindowState = CInt(IIf(Me.WindowState = FormWindowState.Maximized, FormWindowState.Normal, FormWindowState.Maximized))
    End Sub

    Private Sub PicWinMax_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinMax.MouseEnter
        ' ImageList2 pairs: minimise 0/1, maximise in normal state 2/3, exit 4/5, restore in
        ' maximised state 6/7. The second index of each pair is the hover image.
        If Me.WindowState = FormWindowState.Maximized Then _
            PicWinMax.Image = ImageList2.Images(7)
        If Me.WindowState = FormWindowState.Normal Then _
            PicWinMax.Image = ImageList2.Images(3)
    End Sub

    Private Sub PicWinMax_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinMax.MouseLeave
        If Me.WindowState = FormWindowState.Maximized Then _
            PicWinMax.Image = ImageList2.Images(6)
        If Me.WindowState = FormWindowState.Normal Then _
            PicWinMax.Image = ImageList2.Images(2)
    End Sub

    Private Sub PicWinMin_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinMin.MouseEnter
        PicWinMin.Image = ImageList2.Images(1)
    End Sub

    Private Sub PicWinMin_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinMin.MouseLeave
        PicWinMin.Image = ImageList2.Images(0)
    End Sub

    Private Sub PicWinMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicWinMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub PicWinExt_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinExt.MouseEnter
        PicWinExt.Image = ImageList2.Images(5)
    End Sub

    Private Sub PicWinExt_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicWinExt.MouseLeave
        PicWinExt.Image = ImageList2.Images(4)
    End Sub

    Private Sub PicNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicNew.Click
        On Error GoTo L0

        ' The logon dialog appears only when nobody is logged on and Inifaild is False. curUserID
        ' is tested again afterwards because the dialog may close without a logon.
        If curUserID = "" Then
            Dim logonfm As New frmLogon
            If logonfm.Inifaild = False Then logonfm.ShowDialog()
        End If

        If curUserID <> "" Then
            max_frmSelInfo += 1
            Dim curstr As String = "新建报告-" & max_frmSelInfo
            ' Every click opens a fresh window, and current_frmSelInfo keeps only the latest one.
            current_frmSelInfo = New frmSelInfo("-1")
            current_frmSelInfo.Text = curstr
            current_frmSelInfo.MdiParent = Me
            current_frmSelInfo.Show()
        End If
L0:
        ' Error 53 is passed over silently, and 0 means nothing failed. Any other error is shown
        ' with its description.
        If Err.Number <> 53 And Err.Number <> 0 Then
            CFMsgBox("新建报告失败，导致该错误可能的原因是：" & Err.Description, MessageBoxButtons.OK)
        End If
    End Sub

    Private Sub PicWan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicWan.Click
        System.Diagnostics.Process.Start("www.vendor.example")
    End Sub

    Private Sub PicSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicSearch.Click
        ' Keeps a single search window and recreates it once the old one is disposed. Activate
        ' runs in both cases.
        If fmBrowBingl Is Nothing OrElse fmBrowBingl.IsDisposed Then
            fmBrowBingl = New frmBrowBingl
            fmBrowBingl.MdiParent = Me
            fmBrowBingl.Show()
        End If
        fmBrowBingl.Activate()
    End Sub

    Private Sub PicXymemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicXymemo.Click
        Dim srcfilename As String
        Dim strSQLp As String
        Dim i As Short
        Dim xydatapter As OleDbDataAdapter
        Dim xycmd As OleDbCommand
        Dim xyds As DataSet
        Dim wrr As StreamWriter
        Dim tmparr() As String
        Dim sqlstr As String = ""
        Dim selectstr As String
        Dim sbWhere As New StringBuilder
        Dim likeValues As New List(Of String)
        ' Several names may be separated by commas. "a,,b" yields two LIKE clauses, with %a% and
        ' %b%, because empty pieces are skipped. An input of only commas exits without querying.
        selectstr = InputBox("请输入病名：", "检索疾病资料")
        If selectstr = "" Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        If cnxy Is Nothing Then
            cnxy = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Application.StartupPath & "\xyzl.db; Jet OLEDB:Database Password=YOUR_XYZL_DB_PASSWORD")
        End If
        tmparr = Split(selectstr, ",")
        For i = LBound(tmparr) To UBound(tmparr)
            If tmparr(i) <> "" Then
                sbWhere.Append("((xydetail.疾病名称) like ?) OR ")
                likeValues.Add("%" & tmparr(i) & "%")
            End If
        Next i
        sqlstr = sbWhere.ToString
        If sqlstr <> "" Then
            ' Strips the trailing " OR " (4 characters) left by the loop.
            sqlstr = Microsoft.VisualBasic.Left(sqlstr, Len(sqlstr) - 4)
            strSQLp = "SELECT xydetail.* FROM(xydetail) WHERE " & sqlstr
        Else
            Exit Sub
        End If
        xycmd = New OleDbCommand(strSQLp, cnxy)
        For Each likeValue As String In likeValues
            ' OLE DB binds each ? by position, so the values must be added in the same order as
            ' the clauses.
            xycmd.Parameters.AddWithValue("?", likeValue)
        Next
        xydatapter = New OleDbDataAdapter
        xyds = New DataSet("西医诊断相关资料")
        xydatapter.SelectCommand = xycmd
        Dim xyds1 As New DataTable("西医资料")
        xyds.Tables.Add(xyds1)
        ' Fill opens cnxy itself if it is closed and closes it again afterwards.
        xydatapter.Fill(xyds1)
        If xyds Is Nothing Then Exit Sub
        srcfilename = Application.StartupPath & "\xyDetail.xml"

        ' Overwrites xyDetail.xml on every search. The stylesheet line makes the viewer render it
        ' through xyDetail.xsl, and columns are read by position: 0 name, 1 findings, 2 treatment.
        wrr = File.CreateText(srcfilename)

        wrr.WriteLine("<?xml version='1.0'?>")
        wrr.WriteLine("<?xml-stylesheet type='text/xsl' href='xyDetail.xsl'?>")
        wrr.WriteLine("<西医相关资料>")
        For i = 0 To xyds.Tables(0).Rows.Count - 1
            wrr.WriteLine("<西医资料>")
            ' Escape replaces XML special characters, so a name containing & or < keeps the file
            ' well-formed.
            wrr.WriteLine("<疾病名称>" & System.Security.SecurityElement.Escape(xyds.Tables(0).Rows(i).Item(0).ToString) & "</疾病名称>")
            wrr.WriteLine("<临床表现>" & formatfastr(xyds.Tables(0).Rows(i).Item(1).ToString) & "</临床表现>")
            wrr.WriteLine("<治疗方案>" & formatfastr(xyds.Tables(0).Rows(i).Item(2).ToString) & "</治疗方案>")
            wrr.WriteLine("</西医资料>")
        Next i
        wrr.WriteLine("</西医相关资料>")

        wrr.Close()
        ' The file is handed to the system's default handler for XML files.
        System.Diagnostics.Process.Start("file://" & Application.StartupPath & "\xyDetail.xml")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PicAstant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicAstant.Click
        ' One price window at a time. fmprice_Closed clears the reference, and IsDisposed covers
        ' the other close paths.
        If fmprice Is Nothing OrElse fmprice.IsDisposed Then
            fmprice = New frmPrice
            fmprice.MdiParent = Me
            fmprice.Show()
        Else
            fmprice.Activate()
        End If
    End Sub

    Private Sub PicMuch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicMuch.Click
        If fmMuch Is Nothing OrElse fmMuch.IsDisposed Then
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
        System.Diagnostics.Process.Start("www.vendor.example/docpage/c84/200812/1219_84_1098.htm")
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        ' Launches the updater program from the application folder.
        System.Diagnostics.Process.Start(Application.StartupPath & "//liveupdate3.exe")
    End Sub

    Private Sub PictureBox2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.MouseEnter
        PictureBox2.Image = ImageList1.Images(13)
    End Sub

    Private Sub PictureBox2_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.MouseLeave
        PictureBox2.Image = ImageList1.Images(12)
    End Sub

    Private Sub PictureBox1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseEnter
        PictureBox1.Image = ImageList1.Images(11)
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        PictureBox1.Image = ImageList1.Images(10)
    End Sub
    Private Sub current_frmSelInfo_Closed(sender As Object, e As EventArgs) Handles current_frmSelInfo.Closed

    End Sub

    ''' <summary>
    ''' Panel1 stays still for the first 10-second interval and then slides down 10 pixels every 100
    ''' ms. From Top 732 it reaches 742 and 752, and the next tick stops the timer.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If Me.Timer2.Interval = 10000 Then
            Me.Timer2.Interval = 100
        End If

        If Me.Panel1.Top < 752 Then
            Me.Panel1.Top = Me.Panel1.Top + 10
        Else
            Me.Timer2.Enabled = False
        End If
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo L0
        Dim xmlDoc As XmlDocument = New XmlDocument
        xmlDoc.XmlResolver = Nothing
        ' Any failure here or below, including a missing element or a malformed version string,
        ' jumps to L0.
        xmlDoc.Load("http://www.vendor-cn.example/download/LiveUpdate3/LiveUpdateInfo.xml")
        Dim nodeAttr As XmlAttributeCollection
        Dim subitemNode As XmlNode
        Dim xmlItem As XmlNode
        Dim LatestVersion As String
        ' Matches only a root element named UpdateFileList. If it is missing, xmlItem is Nothing
        ' and the next line raises an error.
        xmlItem = xmlDoc.SelectSingleNode("UpdateFileList")
        nodeAttr = xmlItem.Attributes()
        subitemNode = nodeAttr.Item(0)
        LatestVersion = subitemNode.Value

        ' A missing key returns Nothing, which VB compares as equal to "", so the default 1.4
        ' applies.
        CurVersion = ConfigurationSettings.AppSettings.Get("Version")

        If CurVersion = "" Then CurVersion = "1.4"

        ' Versions are compared part by part as numbers, so "1.9" sorts before "1.10". The value
        ' is the first attribute of the UpdateFileList element.
        If New Version(CurVersion).CompareTo(New Version(LatestVersion)) < 0 Then
            Me.Label5.Text = "现在最新版本号为" & LatestVersion & "，建议您尽快升级为最新版本！"
        Else
            ' No newer version: the notice panel is hidden and its slide timer stopped.
            Me.Panel1.Visible = False
            Me.Timer2.Enabled = False
        End If

L0:
        ' As in frmMainW, a failed fetch is reported and the window still opens.
        If Err.Number > 0 Then ReportUpdateInfoError()
    End Sub

    Private Sub Pic_title_left_MouseDown(sender As Object, e As MouseEventArgs) Handles Pic_title_left.MouseDown
        ReleaseCapture()
        SendMessage(CInt(Me.Handle.ToInt64), WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub

    Private Sub pic_title_r_MouseDown(sender As Object, e As MouseEventArgs) Handles pic_title_r.MouseDown
        ReleaseCapture()
        SendMessage(CInt(Me.Handle.ToInt64), WM_NCLBUTTONDOWN, HTCAPTION, 0)
    End Sub

    Private Sub PictureBox3_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox3.MouseEnter
        PictureBox3.Image = ImageList1.Images(15)
    End Sub

    Private Sub PictureBox3_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox3.MouseLeave
        PictureBox3.Image = ImageList1.Images(14)
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        ' Shown modally, so the main window waits until it closes.
        Dim fm As New frmRecover
        fm.ShowDialog()
    End Sub
End Class
