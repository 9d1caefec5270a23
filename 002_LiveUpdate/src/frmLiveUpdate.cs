/*
 * Runs a one-window online updater for an installed client program. Pressing the start button
 * closes any running client instances if the user agrees, then loads an XML manifest from the
 * update URL and reads the new version from it. After that a worker thread downloads every listed
 * file into the application folder, relaunches the client and closes the form. The worker changes
 * controls only through Invoke, and closing or cancelling aborts it.
 */
using System;
using System.Drawing;
using System.Diagnostics;
using System.Net;
using System.IO;
using System.ComponentModel;
using System.Windows.Forms;
using System.Threading;
using System.Xml;
using Microsoft.Win32;


namespace LiveUpdate
{
	/// <summary>
	/// 在线升级窗体。
	/// </summary>
	public class frmLiveUpdate : System.Windows.Forms.Form	{
		private System.Windows.Forms.Label lab1;
		private System.Windows.Forms.Label lab3;
		private System.Windows.Forms.Button button1;

		private System.ComponentModel.Container components = null;
		private string StartupPath="";
		/// <summary>
		/// Base URL: the manifest and every relative file path listed in it are appended to this
		/// string.
		/// </summary>
		private string url_upgrade= "http://updates.example/download/LiveUpdate3/";
		private Thread td;
		private System.Windows.Forms.ProgressBar progbar;
		private System.Xml.XmlDocument xf;
		private string NewVersion;
		private System.Windows.Forms.Button button2;

		public frmLiveUpdate()
		{
			// Windows 窗体设计器支持所必需的
			InitializeComponent();
		}

		/// <summary>
		/// 清理所有正在使用的资源。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// Aborting here means closing the window mid-download stops the worker, the same as
			// pressing Cancel.
			if( disposing )
			{
				//关闭窗体就停止还在进行的升级，如同“取消”
				if(td != null)
					td.Abort();
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows 窗体设计器生成的代码
		/// <summary>
		/// 设计器支持所需的方法 - 不要使用代码编辑器修改
		/// 此方法的内容。
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmLiveUpdate));
			this.lab1 = new System.Windows.Forms.Label();
			this.lab3 = new System.Windows.Forms.Label();
			this.button1 = new System.Windows.Forms.Button();
			this.progbar = new System.Windows.Forms.ProgressBar();
			this.button2 = new System.Windows.Forms.Button();
			this.SuspendLayout();
			// 
			// lab1
			// 
			this.lab1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lab1.Enabled = false;
			this.lab1.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
			this.lab1.Location = new System.Drawing.Point(24, 16);
			this.lab1.Name = "lab1";
			this.lab1.Size = new System.Drawing.Size(312, 16);
			this.lab1.TabIndex = 1;
			this.lab1.Text = "1. 检查是否有新版本";
			// 
			// lab3
			// 
			this.lab3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lab3.Enabled = false;
			this.lab3.Location = new System.Drawing.Point(24, 48);
			this.lab3.Name = "lab3";
			this.lab3.Size = new System.Drawing.Size(312, 16);
			this.lab3.TabIndex = 3;
			this.lab3.Text = "2. 下载并更新版本";
			// 
			// button1
			// 
			this.button1.Location = new System.Drawing.Point(197, 104);
			this.button1.Name = "button1";
			this.button1.Size = new System.Drawing.Size(72, 24);
			this.button1.TabIndex = 7;
			this.button1.Text = "取消";
			this.button1.Click += new System.EventHandler(this.button1_Click);
			// 
			// progbar
			// 
			this.progbar.Location = new System.Drawing.Point(24, 80);
			this.progbar.Name = "progbar";
			this.progbar.Size = new System.Drawing.Size(312, 16);
			this.progbar.Step = 1;
			this.progbar.TabIndex = 8;
			// 
			// button2
			// 
			this.button2.Font = new System.Drawing.Font("宋体", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Millimeter, ((System.Byte)(134)));
			this.button2.ForeColor = System.Drawing.Color.Blue;
			this.button2.Location = new System.Drawing.Point(93, 104);
			this.button2.Name = "button2";
			this.button2.TabIndex = 9;
			this.button2.Text = "开始升级";
			this.button2.Click += new System.EventHandler(this.button2_Click);
			// 
			// frmLiveUpdate
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 14);
			this.ClientSize = new System.Drawing.Size(362, 135);
			this.Controls.Add(this.button2);
			this.Controls.Add(this.progbar);
			this.Controls.Add(this.button1);
			this.Controls.Add(this.lab3);
			this.Controls.Add(this.lab1);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmLiveUpdate";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "LiveUpdate";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// 应用程序的主入口点。
		/// </summary>
		[STAThread]
		static void Main() 
		{
			Application.Run(new frmLiveUpdate());
		}

		//更新（在线程td中运行，窗体、控件和提示框都经Invoke放到界面线程中）
		private void Updating()
		{
			// Each filelist node's inner text is a relative path with forward slashes, used both
			// as the URL suffix and as the local path under StartupPath.
			XmlNodeList xnlist = xf.SelectNodes("UpdateFileList/filelist");
			this.Invoke(new MethodInvoker(delegate
			{
				lab3.Enabled=true;
				lab3.Text+="         准备下载......";
				this.Update();
			}));
			for(int i=0; i<xnlist.Count; i++)
			{
				string localFileName = Path.GetFullPath(StartupPath+"\\"+xnlist.Item(i).InnerText.Replace("/","\\"));
				// Entries that resolve outside the application folder, such as ones containing
				// "..", are skipped rather than written.
				if(!IsInsideStartupPath(localFileName))
					continue;
				int fileindex = xnlist.Item(i).InnerText.LastIndexOf("/");
				// A slash at index 0 or no slash means no subfolder needs creating; "data/a.bin"
				// creates StartupPath\data first.
				if(fileindex>0)
				{
					string dirname=xnlist.Item(i).InnerText.Substring(0,fileindex);
					if(!Directory.Exists(StartupPath+"\\"+dirname))
						Directory.CreateDirectory(StartupPath+"\\"+dirname);
				}
				downfile(url_upgrade+xnlist.Item(i).InnerText, localFileName);
			}

			this.Invoke(new MethodInvoker(delegate
			{
				lab3.Enabled=true;
				lab3.Text="2. 下载并更新版本         下载并更新完成";
				this.Update();
				MessageBox.Show("完成自动更新，目前为最新版本("+NewVersion+")！",
					"LiveUpdate",MessageBoxButtons.OK,MessageBoxIcon.Information);
			}));

			// The client is relaunched from the application folder only after the completion
			// message box is dismissed, because Invoke waits for the UI delegate to return.
			ProcessStartInfo appInfo = new ProcessStartInfo();
			appInfo.FileName=Path.Combine(StartupPath,"GartaTia.exe");
			appInfo.WorkingDirectory=StartupPath;
			Process.Start(appInfo);
			this.Invoke(new MethodInvoker(Close));
		}

		private bool IsInsideStartupPath(string fullPath)
		{
			string basePath = Path.GetFullPath(StartupPath);
			if(!basePath.EndsWith(Path.DirectorySeparatorChar.ToString()))
				basePath += Path.DirectorySeparatorChar;
			// The trailing separator stops a sibling folder from matching: with base "C:\App\",
			// the path "C:\AppOld\x.dll" fails while "C:\App\x.dll" passes.
			return fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase);
		}

		private void button1_Click(object sender, System.EventArgs e)
		{
			if(td != null)
				td.Abort();
			Close();
		}

		//下载并更新版本
		private void downfile(string httpFileName, string localFileName)
		{
			WebClient web = new WebClient();
			
			if(httpFileName != "")
			{
				//得到文件长度
				WebRequest wrest = WebRequest.Create(httpFileName);
				WebResponse wrep = wrest.GetResponse();
				// The reported length sets both the progress bar maximum and the buffer size, so
				// the file is read into one buffer of exactly that many bytes.
				long filelength = wrep.ContentLength;
				this.Invoke(new MethodInvoker(delegate
				{
					progbar.Maximum = (int)filelength;
					progbar.Step = 1;
				}));
				wrep.Close();

				//读取文件
				web.DownloadData(httpFileName);
				Stream fStream = web.OpenRead(httpFileName);
				
				byte[] byteBuffer = new byte[filelength];			
				int length = byteBuffer.Length;
				int pos=0;
				int size;
				this.Invoke(new MethodInvoker(delegate
				{
					lab3.Text="2. 下载并更新版本         开始下载数据";
					this.Update();
				}));
				while(filelength > 0)
				{
					//每次可以读多个字节
					size = fStream.Read(byteBuffer, pos, length);
					if (size == 0)
						break;
					
					pos += size;
					length -= size;

					//状态条增加数据量
					this.Invoke(new MethodInvoker(delegate { progbar.Increment(size); }));
				}
				
				// The old file is deleted and rewritten with only the pos bytes actually received.
				File.Delete(localFileName);
				FileStream fs = new FileStream(localFileName, FileMode.Create, FileAccess.Write);
				fs.Write(byteBuffer, 0, pos);
				
				//关闭
				fStream.Close();
				fs.Close();

				//增加进度条
				this.Invoke(new MethodInvoker(delegate { progbar.Increment(progbar.Maximum); }));
			}
		}

		//得到客户端安装路径
		private string GetStartupPath()
		{
			string startPath="";
			RegistryKey tkey=Registry.CurrentUser.OpenSubKey("SOFTWARE\\Microsoft\\Installer\\Assemblies");
			if(tkey == null)
				tkey=Registry.ClassesRoot.OpenSubKey("Installer\\Assemblies");
			if(tkey != null)
			{
				// Returns the first subkey name containing the executable name after index 0, with
				// '|' turned into '\'; an empty string means nothing matched or neither key
				// exists.
				foreach(string tstr in tkey.GetSubKeyNames())
					if(tstr.IndexOf("GartaTia.exe")>0)
					{
						startPath=tstr.Replace("|","\\");
						break;
					}			
			}
			return startPath;
		}

		private void button2_Click(object sender, System.EventArgs e)
		{
			button2.Enabled=false;
			//检查版本
			this.Cursor=Cursors.WaitCursor;
			//没有管理员权限或没有这个键时打不开它，升级照样进行
			RegistryKey key=null;
			try
			{
				// Opening for write can throw without administrator rights; key then stays null
				// and every later SetValue is skipped.
				key=Registry.LocalMachine.OpenSubKey("SYSTEM\\CurrentControlSet\\Services\\PerfProc\\Performance",true);
			}
			catch(System.Security.SecurityException) {}
			if(key != null)
				key.SetValue("Disable Performance Counters ",0);
			Process[] ps=Process.GetProcessesByName("GartaTia");
			foreach(Process p in ps)
			{
				// Each running client needs its own confirmation; declining any one restores the
				// value to 1 and aborts the whole upgrade.
				if(MessageBox.Show("升级程序现在将关闭客户端，是否继续?","LiveUpdate",MessageBoxButtons.OKCancel,MessageBoxIcon.Information)==DialogResult.OK)
				{
					p.Kill();
					p.WaitForExit();
				}
				else
				{
					if(key != null)
						key.SetValue("Disable Performance Counters ",1);
					this.Cursor=Cursors.Default;
					button2.Enabled=true;
					return;		
				}					
			}
			if(key != null)
				key.SetValue("Disable Performance Counters ",1);
			lab1.Text="1. 检查是否有新版本";
			lab3.Text="2. 下载并更新版本";
			this.xf = new XmlDocument(); 
			try
			{
				// A WebException re-enables the button so the user can retry.
				xf.Load(url_upgrade+"/LiveUpdateInfo.xml");
			}
			catch(WebException ex)
			{
				//网络不通或升级站点没有响应
				MessageBox.Show(ex.Message,"LiveUpdate",MessageBoxButtons.OK,MessageBoxIcon.Error);
				this.Cursor=Cursors.Default;
				button2.Enabled=true;
				return;
			}
			// The version is taken from the first attribute of the UpdateFileList root element,
			// whatever its name.
			NewVersion= xf.SelectSingleNode("UpdateFileList").Attributes.Item(0).Value;
			lab1.Text+="      升级到最新版本("+NewVersion+")";
			this.Update();
			lab3.Text="2. 开始升级数据文件";
			// StartupPath must be set before the thread starts, because Updating builds every
			// local path from it.
			StartupPath = Application.StartupPath;
		
			lab3.Text="2. 开始下载并更新版本";
			this.td = new Thread(new ThreadStart(Updating));
			this.td.Start();
			this.Cursor=Cursors.Default;
		}	
	}
}
