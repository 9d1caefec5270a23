using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using System.Xml;
using LiveUpdate;
using Microsoft.Win32;
using Xunit;

// The upgrade through liveupdate3's own button and download code, against the site stand-in
// (stubs/site/serve.sh), with the registry key seeded as the start command seeds it.
public class UpgradeTests : IDisposable
{
    static readonly string Bin = Application.StartupPath;
    static readonly string Site = Path.GetFullPath(Path.Combine(Bin, "../stubs/site"));
    readonly Process site;

    public UpgradeTests()
    {
        Registry.LocalMachine.CreateSubKey(@"SYSTEM\CurrentControlSet\Services\PerfProc\Performance").Close();
        var serve = Process.Start(new ProcessStartInfo("bash", Path.Combine(Site, "serve.sh")) { UseShellExecute = false, RedirectStandardOutput = true });
        string pid = serve.StandardOutput.ReadToEnd().Trim();
        serve.WaitForExit();
        if (pid != "") site = Process.GetProcessById(int.Parse(pid));
    }

    public void Dispose()
    {
        if (site != null) site.Kill();
    }

    static object Field(object o, string name)
    {
        return o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(o);
    }

    // Answers every message box liveupdate3 shows (on its own thread too) until stopped.
    static System.Windows.Forms.Timer Answer(Func<Form, IButtonControl> button)
    {
        var tm = new System.Windows.Forms.Timer { Interval = 50 };
        tm.Tick += delegate
        {
            foreach (Form f in Application.OpenForms.Cast<Form>().ToArray())
                if (f.GetType().Name == "MessageBoxForm" && f.Visible)
                    button(f).PerformClick();
        };
        tm.Start();
        return tm;
    }

    [Fact]
    public void AsksBeforeClosingTheClientThenDownloadsTheListedFilesIntoTheProgramFolder()
    {
        // A running client, as Mono runs it: a mono process whose command line names GartaTia.exe.
        var client = Process.Start(new ProcessStartInfo("mono", "GartaTia.exe") { UseShellExecute = false, WorkingDirectory = Bin });
        for (int i = 0; i < 100 && !File.ReadAllText("/proc/" + client.Id + "/cmdline").Contains("GartaTia.exe"); i++) Thread.Sleep(50);
        File.Delete(Path.Combine(Bin, "ReadMe.txt"));
        var f = new frmLiveUpdate();
        f.Show();
        var button2 = (Button)Field(f, "button2");
        // On a machine without the key (not seeded) it goes on all the same.
        Registry.LocalMachine.DeleteSubKeyTree(@"SYSTEM\CurrentControlSet\Services\PerfProc\Performance");
        var tm = Answer(m => m.CancelButton);
        button2.PerformClick();
        tm.Stop();
        Registry.LocalMachine.CreateSubKey(@"SYSTEM\CurrentControlSet\Services\PerfProc\Performance").Close();
        Assert.False(client.HasExited);
        Assert.True(button2.Enabled);
        tm = Answer(m => m.AcceptButton);
        // The update site can't be reached: it says so, and 开始升级 can be clicked again.
        var url = typeof(frmLiveUpdate).GetField("url_upgrade", BindingFlags.NonPublic | BindingFlags.Instance);
        string site = (string)url.GetValue(f);
        url.SetValue(f, "http://127.0.0.1:9/");
        button2.PerformClick();
        Assert.True(button2.Enabled);
        url.SetValue(f, site);
        // The download thread leaves the window's controls to the window's own thread.
        Control.CheckForIllegalCrossThreadCalls = true;
        button2.PerformClick();
        var td = (Thread)Field(f, "td");
        while (td.IsAlive) { Application.DoEvents(); Thread.Sleep(20); }
        Control.CheckForIllegalCrossThreadCalls = false;
        tm.Stop();
        Assert.True(client.WaitForExit(5000));
        var info = new XmlDocument();
        info.Load(Path.Combine(Site, "download/LiveUpdate3/LiveUpdateInfo.xml"));
        Assert.Contains(info.DocumentElement.Attributes[0].Value, ((Label)Field(f, "lab1")).Text);
        Assert.Equal(File.ReadAllBytes(Path.Combine(Site, "download/LiveUpdate3/ReadMe.txt")), File.ReadAllBytes(Path.Combine(Bin, "ReadMe.txt")));
        // It went on to start bin/GartaTia.exe (under mono); that run is not wanted here.
        foreach (var p in Process.GetProcesses())
            try { if (File.ReadAllText("/proc/" + p.Id + "/cmdline").Contains(Path.Combine(Bin, "GartaTia.exe"))) p.Kill(); } catch (IOException) { }
        f.Dispose();
    }

    [Fact]
    public void UpdatingRefusesAPathOutsideTheFolderMakesNestedFoldersAndStartsGartaTiaAgain()
    {
        string app = Path.Combine(Path.GetTempPath(), "liveupdate-app");
        if (Directory.Exists(app)) Directory.Delete(app, true);
        Directory.CreateDirectory(app);
        File.Delete(Path.Combine(Path.GetTempPath(), "outside.txt"));
        // A client that only marks that it was started, in its own folder.
        File.WriteAllText(Path.Combine(app, "GartaTia.exe"), "#!/bin/sh\ntouch started\n");
        Process.Start("chmod", "+x " + Path.Combine(app, "GartaTia.exe")).WaitForExit();
        var f = new frmLiveUpdate();
        var xf = new XmlDocument();
        xf.LoadXml("<UpdateFileList version='3.120301'><filelist>../outside.txt</filelist><filelist>ReadMe.txt</filelist><filelist>standard/help/ReadMe.txt</filelist></UpdateFileList>");
        typeof(frmLiveUpdate).GetField("xf", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(f, xf);
        typeof(frmLiveUpdate).GetField("StartupPath", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(f, app);
        f.Show();
        var tm = Answer(m => m.AcceptButton);
        typeof(frmLiveUpdate).GetMethod("Updating", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(f, null);
        tm.Stop();
        Assert.False(File.Exists(Path.Combine(Path.GetTempPath(), "outside.txt")));
        Assert.True(File.Exists(Path.Combine(app, "ReadMe.txt")));
        Assert.Equal(File.ReadAllBytes(Path.Combine(Site, "download/LiveUpdate3/standard/help/ReadMe.txt")), File.ReadAllBytes(Path.Combine(app, "standard/help/ReadMe.txt")));
        for (int i = 0; i < 100 && !File.Exists(Path.Combine(app, "started")); i++) Thread.Sleep(50);
        Assert.True(File.Exists(Path.Combine(app, "started")));
    }
}
