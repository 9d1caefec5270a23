// Stand-in for Windows' lookup of a program's processes by name, off Windows: Mono runs every
// managed program as mono (mono-sgen), so GetProcessesByName also finds a process that runs the
// assembly of that name (name.exe on its command line in /proc/<id>/cmdline). The processes, Kill,
// WaitForExit and Start are System's own Process. Compiled into liveupdate3 only where the OS is
// not Windows; only the members liveupdate3 calls. Internal, so assemblies that reference
// liveupdate3 (the tests) see System's Process alone.
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace System.Diagnostics
{
	internal class Process
	{
		static readonly Type Real = typeof(ProcessStartInfo).Assembly.GetType("System.Diagnostics.Process");
		readonly object real;

		Process(object real)
		{
			this.real = real;
		}

		public static Process[] GetProcessesByName(string processName)
		{
			var found = new List<Process>();
			foreach (object p in (Array)Real.GetMethod("GetProcesses", Type.EmptyTypes).Invoke(null, null))
			{
				try
				{
					int id = (int)Real.GetProperty("Id").GetValue(p, null);
					string name = (string)Real.GetProperty("ProcessName").GetValue(p, null);
					if (string.Equals(name, processName, StringComparison.OrdinalIgnoreCase) || RunsAssembly(id, processName))
						found.Add(new Process(p));
				}
				catch (Reflection.TargetInvocationException) { }	// it ended meanwhile
			}
			return found.ToArray();
		}

		// Whether the process is Mono running processName.exe: the first argument after the
		// runtime's own options.
		static bool RunsAssembly(int id, string processName)
		{
			string[] args;
			try { args = File.ReadAllText("/proc/" + id + "/cmdline").Split('\0'); }
			catch (IOException) { return false; }
			catch (UnauthorizedAccessException) { return false; }
			if (!Path.GetFileName(args[0]).StartsWith("mono", StringComparison.Ordinal))
				return false;
			string assembly = args.Skip(1).FirstOrDefault(a => !a.StartsWith("-", StringComparison.Ordinal));
			return assembly != null && assembly.EndsWith(".exe", StringComparison.OrdinalIgnoreCase)
				&& string.Equals(Path.GetFileNameWithoutExtension(assembly.Replace('\\', '/')), processName, StringComparison.OrdinalIgnoreCase);
		}

		public void Kill()
		{
			Real.GetMethod("Kill", Type.EmptyTypes).Invoke(real, null);
		}

		public void WaitForExit()
		{
			Real.GetMethod("WaitForExit", Type.EmptyTypes).Invoke(real, null);
		}

		public static Process Start(ProcessStartInfo startInfo)
		{
			object p = Real.GetMethod("Start", new[] { typeof(ProcessStartInfo) }).Invoke(null, new object[] { startInfo });
			return p == null ? null : new Process(p);
		}
	}
}
