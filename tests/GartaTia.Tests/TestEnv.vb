Imports GartaTia

''' <summary>
''' Shared set-up for the tests: the style, a fresh database, and answering modal dialogs.
''' </summary>
Public Module TestEnv
    Private pristineDb As String

    Private unhandled As Exception
    ''' <summary>
    ''' An exception that a window's event leaves unhandled is kept for Raise to throw, instead of
    ''' Mono's modal error dialog that would wait for ever.
    ''' </summary>
    Sub New()
        AddHandler Application.ThreadException, Sub(s, e) unhandled = e.Exception
    End Sub

    ''' <summary>
    ''' Puts the program in a style as ModGena.Main does (formstyle, AppResPath in the program
    ''' folder) and points cn, open, at a fresh bingl.db made from the shipped db\bingl.sql.
    ''' </summary>
    Friend Sub UseStyle(ByVal style As AppNames)
        formstyle = style
        AppResPath = Application.StartupPath & "\" & style.ToString()
        mAreaFile = AppResPath & "\Area.xml"
        Dim dir As String = Path.Combine(Path.GetTempPath(), "GartaTia.Tests." & Process.GetCurrentProcess().Id.ToString())
        If pristineDb Is Nothing Then
            Directory.CreateDirectory(dir)
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Directory.Delete(dir, True)
            pristineDb = Path.Combine(dir, "pristine.db")
            Dim sql As String = Path.Combine(Application.StartupPath, "..", "001_GartaTia", "src", "db", "bingl.sql")
            Process.Start(New ProcessStartInfo("sh", "-c 'sqlite3 """ & pristineDb & """ < """ & sql & """'") With {.UseShellExecute = False}).WaitForExit()
        End If
        If cn IsNot Nothing Then cn.Close()
        File.Copy(pristineDb, Path.Combine(dir, "bingl.db"), True)
        ' The connection type is named through cn's field, as both System.Data and GartaTia hold one.
        cn = Activator.CreateInstance(GetType(ModGena).GetField("cn").FieldType, "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path.Combine(dir, "bingl.db"))
        cn.Open()
    End Sub

    ''' <summary>
    ''' Runs answer on the newest visible open form of type T while the code under test waits in a
    ''' modal loop (ShowDialog), then stops looking. Returns the timer so a test can stop it.
    ''' </summary>
    Public Function WhenDialog(Of T As Form)(ByVal answer As Action(Of T)) As Timer
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse()
                                    If TypeOf f Is T AndAlso f.Visible Then
                                        tm.Stop()
                                        answer(DirectCast(f, T))
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>
    ''' Raises a control's event as the user's action does, through its protected On... method; what
    ''' the program leaves unhandled meanwhile is thrown.
    ''' </summary>
    Public Sub Raise(ByVal c As Control, ByVal name As String, Optional ByVal e As EventArgs = Nothing)
        unhandled = Nothing
        c.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {If(e, EventArgs.Empty)})
        If unhandled IsNot Nothing Then Throw New InvalidOperationException("left unhandled by " & name, unhandled)
    End Sub

    ''' <summary>Lets the program's windows and timers run until done holds, 10 seconds at most.</summary>
    Public Sub PumpUntil(ByVal done As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(10)
        Do Until done() OrElse Now > until
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Sets an appSettings value as the program reads it: Mono builds AppSettings afresh from its
    ''' client configuration, which System.Web's configuration system may have replaced by then.
    ''' </summary>
    Public Sub SetAppSetting(ByVal key As String, ByVal value As String)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static
        Configuration.ConfigurationManager.AppSettings.Get(key)
        Dim field As Reflection.FieldInfo = GetType(Configuration.ConfigurationManager).GetField("configSystem", flags)
        Dim system As Object = field.GetValue(Nothing)
        If system.GetType().GetProperty("Configuration", flags) Is Nothing Then
            system = Activator.CreateInstance(field.FieldType.Assembly.GetType("System.Configuration.ClientConfigurationSystem"), True)
            field.SetValue(Nothing, system)
        End If
        CType(system.GetType().GetProperty("Configuration", flags).GetValue(system, Nothing), Configuration.Configuration).AppSettings.Settings(key).Value = value
    End Sub

    ''' <summary>Runs ModGena.Main in a style while answer drives the window it opens.</summary>
    Public Sub RunMain(Of T As Form)(ByVal style As String, ByVal answer As Action(Of T))
        UseSite()
        SetAppSetting("FormStyleName", style)
        Dim keep = cn, keepsvc = cfsv
        WhenDialog(answer)
        Try
            ModGena.Main()
        Finally
            cn = keep
            cfsv = keepsvc
        End Try
    End Sub

    ''' <summary>A new report window in a main window, as 新建报告 opens it for a logged-on user.</summary>
    Friend Function NewReport(ByVal style As AppNames) As frmSelInfo
        UseStyle(style)
        curUserID = "demo"
        Dim main As Form = If(style = AppNames.westmedicine, CType(New frmMainW, Form), New frmMainC)
        UseStyle(style)
        UseSite()
        fmMain = main
        main.Show()
        Raise(main.Controls.Find("PicNew", True)(0), "OnClick")
        Return fmMain.current_frmSelInfo
    End Function

    Private siteServer As Process
    ''' <summary>
    ''' Serves the maker's web site stand-in (stubs/site/serve.sh: its names in the hosts file,
    ''' 127.0.0.1 port 80) unless a server answers there already; one started here stops with the run.
    ''' </summary>
    Public Sub UseSite()
        If siteServer IsNot Nothing Then Exit Sub
        Dim serve As Process = Process.Start(New ProcessStartInfo("bash", Path.Combine(Application.StartupPath, "..", "stubs", "site", "serve.sh")) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim pid As String = serve.StandardOutput.ReadToEnd().Trim()
        serve.WaitForExit()
        If pid = "" Then Exit Sub
        siteServer = Process.GetProcessById(CInt(pid))
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() siteServer.Kill()
    End Sub

    Private svcUrl As String
    Private svcData As String
    ''' <summary>
    ''' Starts the prescription service stand-in (bin/ChufangServer.exe) once per run, on a free
    ''' loopback port with a fresh copy of stubs/ChufangServer/data, and points cfsv at it. Returns
    ''' the folder of that copy, where the stand-in keeps its state for the run.
    ''' </summary>
    Public Function StartService() As String
        If svcUrl Is Nothing Then
            svcData = Path.Combine(Path.GetTempPath(), "chufang-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(svcData)
            For Each f As String In Directory.GetFiles(Path.Combine(Application.StartupPath, "..", "stubs", "ChufangServer", "data"))
                File.Copy(f, Path.Combine(svcData, Path.GetFileName(f)))
            Next
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
            l.Stop()
            Dim psi As New ProcessStartInfo("mono", "ChufangServer.exe 127.0.0.1 " & port & " """ & svcData & """ " & Process.GetCurrentProcess().Id)
            psi.WorkingDirectory = Application.StartupPath
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            If Process.Start(psi).StandardOutput.ReadLine() Is Nothing Then Throw New InvalidOperationException("ChufangServer did not start")
            svcUrl = "http://127.0.0.1:" & port & "/cifangservice/cifangservice.asmx"
        End If
        cfsv = New oblavik.ChufangService With {.Url = svcUrl}
        Return svcData
    End Function
End Module
