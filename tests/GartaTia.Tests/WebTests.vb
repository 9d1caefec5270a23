Imports System.Net
Imports System.Reflection
Imports System.Xml
Imports GartaTia

''' <summary>
''' The main windows against the web site stand-in (stubs/site): the news ticker, the version notice,
''' the title bar's user32 calls, and what they open through the shell (xdg-open, here a shim that
''' notes what it was asked to open).
''' </summary>
Public Class WebTests
    Private Shared ReadOnly Opened As String = ShimXdgOpen()

    Private Shared Function ShimXdgOpen() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "xdg-open-shim")
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & dir & "/opened""" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(dir, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return Path.Combine(dir, "opened")
    End Function

    Public Sub New()
        UseStyle(AppNames.standard)
        UseSite()
        File.Delete(Opened)
    End Sub

    ''' <summary>Waits for the shim to note what, as a whole line.</summary>
    Private Shared Sub AssertOpened(ByVal what As String)
        For i As Integer = 1 To 100
            If File.Exists(Opened) AndAlso File.ReadAllLines(Opened).Contains(what) Then Exit Sub
            Threading.Thread.Sleep(50)
        Next
        Assert.Contains(what, If(File.Exists(Opened), File.ReadAllLines(Opened), New String() {}))
    End Sub

    Private Shared Sub Tick(ByVal fm As Form, ByVal label As Label)
        label.Tag = Nothing
        For i As Integer = 1 To 100
            If label.Tag IsNot Nothing Then Exit Sub
            fm.GetType().GetMethod("Timer1_Tick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fm, New Object() {Nothing, EventArgs.Empty})
        Next
    End Sub

    ''' <summary>frmMainC opens bin\bingl.db as cn in its constructor; the test's cn is put back.</summary>
    Private Shared Function NewMainC() As frmMainC
        Dim keep As Object = cn
        Dim fm As New frmMainC
        cn = keep
        Return fm
    End Function

    <Fact>
    Public Sub TickerShowsTheNewsItemsAndOpensTheirLinks()
        Dim item As XmlElement = DirectCast(New XmlDocument With {.InnerXml = File.ReadAllText(Path.Combine(Application.StartupPath, "..", "stubs", "site", "news.xml"))}.DocumentElement.FirstChild, XmlElement)
        Dim c As frmMainC = NewMainC()
        Dim w As New frmMainW
        For Each ticker As Label In {c.LinkLabel1, w.LinkLabel1}
            Tick(ticker.FindForm(), ticker)
            Assert.Equal(item.InnerText, ticker.Text)
            Assert.Equal(Color.FromArgb(255, 128, 0).ToArgb(), ticker.ForeColor.ToArgb())
            Raise(ticker, "OnClick", EventArgs.Empty)
            AssertOpened(item.GetAttribute("url"))
        Next
        c.Dispose()
        w.Dispose()
    End Sub

    <Fact>
    Public Sub TickerShowsTheOfflineEntryOnceWhileTheSiteIsDownAndDropsItAfter()
        Dim w As New frmMainW
        Dim rock As MethodInfo = GetType(frmMainW).GetMethod("RockMessage", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim adv As FieldInfo = GetType(frmMainW).GetField("adv", BindingFlags.NonPublic Or BindingFlags.Instance)
        rock.Invoke(w, Nothing)
        Dim items As Integer = CType(adv.GetValue(w), Array).Length
        ' The network is down: nothing answers at the proxy every request now goes through.
        Dim keep As IWebProxy = WebRequest.DefaultWebProxy
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
        Try
            rock.Invoke(w, Nothing)
            rock.Invoke(w, Nothing)
        Finally
            WebRequest.DefaultWebProxy = keep
        End Try
        Dim offline As Array = CType(adv.GetValue(w), Array)
        Assert.Equal(items + 1, offline.Length)
        Assert.Equal("请检查网络连接......", offline.GetValue(items).Text)
        ' Its click asks for the network settings (RunDll32.exe, absent here) without an error.
        w.LinkLabel1.Tag = offline.GetValue(items).Url
        Raise(w.LinkLabel1, "OnClick", EventArgs.Empty)
        rock.Invoke(w, Nothing)
        Assert.Equal(items, CType(adv.GetValue(w), Array).Length)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub MainWindowsShowTheNewerVersionFromTheSite()
        Dim version As String = New XmlDocument With {.InnerXml = File.ReadAllText(Path.Combine(Application.StartupPath, "..", "stubs", "site", "download", "LiveUpdate3", "LiveUpdateInfo.xml"))}.DocumentElement.Attributes(0).Value
        Dim c As frmMainC = NewMainC()
        c.Show()
        Assert.Equal("现在最新版本号为" & version & "，建议您尽快升级为最新版本！", c.Label5.Text)
        Assert.True(c.Panel1.Visible)
        c.Dispose()
        Dim w As New frmMainW
        w.Show()
        Assert.Equal("现在最新版本号为" & version & "，建议您尽快升级为最新版本！", w.Label10.Text)
        Assert.True(w.Panel1.Visible)
        ' 升级 starts liveupdate3 from the program folder (closed again here) and slides the notice away.
        w.Button1.PerformClick()
        Assert.True(w.Timer2.Enabled)
        ' The child may not have run exec yet: its command line is looked for again for a while.
        Dim started As Integer = 0
        For i As Integer = 1 To 100
            For Each p As Process In Process.GetProcesses()
                Dim cmd As String = ""
                Try
                    cmd = File.ReadAllText("/proc/" & p.Id & "/cmdline")
                Catch ex As IOException
                End Try
                If cmd.Contains(Application.StartupPath) AndAlso cmd.Contains("liveupdate3.exe") Then
                    p.Kill()
                    started += 1
                End If
            Next
            If started > 0 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal(1, started)

        ' The network is down: 升级 and frmMainC's start each say so in a message, and nothing is
        ' left unhandled.
        Dim shown As New List(Of String)
        Dim answer As Action(Of frmMsg) = Sub(m)
                                              shown.Add(m.labMsg.Text)
                                              m.BtnOk.PerformClick()
                                          End Sub
        Dim keep As IWebProxy = WebRequest.DefaultWebProxy
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
        Try
            WhenDialog(answer)
            Raise(w.Button1, "OnClick")
            c = NewMainC()
            WhenDialog(answer)
            c.Show()
        Finally
            WebRequest.DefaultWebProxy = keep
        End Try
        Assert.Equal({"由于网络连接失败，某些功能将不能使用。", "由于网络连接失败，某些功能将不能使用。"}, shown)
        Assert.True(c.Visible)
        c.Dispose()
        w.Dispose()
    End Sub

    <Fact>
    Public Sub DraggingAndDoubleClickingTheTitleRaiseNoError()
        Dim c As frmMainC = NewMainC()
        Dim w As New frmMainW
        c.Show()
        w.Show()
        For Each title As Control In {c.PanTitle, w.PanTitle, w.PicMidTle}
            Raise(title, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Raise(title, "OnDoubleClick", EventArgs.Empty)
        Next
        c.Dispose()
        w.Dispose()
    End Sub

    <Fact>
    Public Sub HtmlReportOpens()
        Dim report As New clsReport
        report.OpenReport()
        AssertOpened(Path.Combine(Application.StartupPath, "standard", "report.html"))
    End Sub

    <Fact>
    Public Sub WebLinksOpen()
        Dim c As frmMainC = NewMainC()
        Raise(c.PicWan, "OnClick", EventArgs.Empty)
        AssertOpened("http://www.vendor.example")
        Raise(c.PictureBox1, "OnClick", EventArgs.Empty)
        AssertOpened("http://www.vendor.example/docpage/c84/200812/1219_84_1098.htm")
        c.Dispose()
        Dim w As New frmMainW
        Raise(w.PicWan, "OnClick", EventArgs.Empty)
        AssertOpened("http://www.docsvc.example")
        w.Dispose()
    End Sub
End Class
