// Stand-in for LMHypAppWRP9 (the engine's application wrapper, outside code not available here):
// CLMAppUtil, the application helpers: page thumbnails, the single running instance (documents
// handed to it over a local port), checks of the system at start.
using System;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;
using System.Windows.Forms;

namespace LMHypAppWRP9
{
	public class CLMAppUtil : IDisposable
	{
		private string m_regBaseKey = "";

		/// <summary>Every start passes here: the program is registered as the main instance unless another one runs.</summary>
		public void Init(string regBaseKey) { m_regBaseKey = regBaseKey ?? ""; if (s_listener == null) FindMainInstance("", regBaseKey, 0); }

		/// <summary>Checks the system the program runs on at start; nothing is needed here.</summary>
		public void ValidQuicktimeAndOS() { }

		/// <summary>The thumbnail file of a page: "~tn_&lt;page name&gt;.png" beside the page file.</summary>
		public string GetPageThumbnailFilename(string pagefile)
		{
			if (string.IsNullOrEmpty(pagefile)) return "";
			string dir = Path.GetDirectoryName(pagefile.Replace('\\', Path.DirectorySeparatorChar)) ?? "";
			return Path.Combine(dir, "~tn_" + Path.GetFileNameWithoutExtension(pagefile) + ".png");
		}

		// Window messages do not go from one process to another here. The first instance that asks
		// for a main instance (or starts: Init) becomes it: it listens on a local port and writes its
		// process id and the port into "<application data>/LMHypAppWRP9.instance" (the user's settings
		// folder); a later instance finds it there, and a document sent to it arrives as WM_COPYDATA at
		// the window FindMainInstance was given, or else at each open window (the main window reads it).
		private static TcpListener s_listener;
		private int m_mainPort;
		private static int s_window;
		private static SynchronizationContext s_ui;

		[StructLayout(LayoutKind.Sequential)]
		private struct CopyData { public IntPtr dwData; public int cbData; public IntPtr lpData; }

		private static string InstanceFile =>
			Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "LMHypAppWRP9.instance");

		/// <summary>The registered main instance: process id, port; null when there is none.</summary>
		private static int[] ReadInstance()
		{
			try
			{
				var v = Array.ConvertAll(File.ReadAllText(InstanceFile).Split(' '), int.Parse);
				using (var p = Process.GetProcessById(v[0])) if (!p.HasExited && v.Length == 2) return v;
			}
			catch (Exception) { }
			return null;
		}

		/// <summary>Another running instance of the program (its process id: its window is out of reach here), 0 when there is none.</summary>
		public int FindMainInstance(string appName, string exePath, int hwnd)
		{
			var main = ReadInstance();
			if (main != null && main[0] != Process.GetCurrentProcess().Id)
			{
				m_mainPort = main[1];
				return main[0];
			}
			s_window = hwnd;
			s_ui = SynchronizationContext.Current;
			if (s_listener == null)
			{
				s_listener = new TcpListener(IPAddress.Loopback, 0);
				s_listener.Start();
				new Thread(Listen) { IsBackground = true }.Start();
			}
			Directory.CreateDirectory(Path.GetDirectoryName(InstanceFile));
			File.WriteAllText(InstanceFile, Process.GetCurrentProcess().Id + " " + ((IPEndPoint)s_listener.LocalEndpoint).Port);
			return 0;
		}

		/// <summary>Hands a document to the other running instance (the one FindMainInstance found).</summary>
		public void SendDocumentToInstance(int fromHwnd, int toHwnd, string document)
		{
			if (m_mainPort == 0) return;
			using (var client = new TcpClient("127.0.0.1", m_mainPort))
			using (var w = new StreamWriter(client.GetStream(), new UTF8Encoding(false)))
				w.Write(document);
		}

		private static void Listen()
		{
			while (true)
			{
				string document;
				try
				{
					using (var client = s_listener.AcceptTcpClient())
					using (var r = new StreamReader(client.GetStream(), Encoding.UTF8))
						document = r.ReadToEnd();
				}
				catch (IOException) { continue; }
				s_ui.Post(_ => { foreach (int w in Windows()) Deliver(w, document); }, null);
			}
		}

		/// <summary>The window FindMainInstance was given, or else every open window of the program.</summary>
		private static int[] Windows()
		{
			if (s_window != 0) return new[] { s_window };
			var windows = new int[Application.OpenForms.Count];
			for (int i = 0; i < windows.Length; i++) windows[i] = Application.OpenForms[i].Handle.ToInt32();
			return windows;
		}

		/// <summary>Sends WM_COPYDATA with the document (as the window's code reads it) to the window.</summary>
		private static void Deliver(int hwnd, string document)
		{
			var data = new CopyData
			{
				lpData = Marshal.StringToHGlobalAuto(document),
				cbData = Marshal.SystemDefaultCharSize == 2 ? document.Length * 2 : Encoding.UTF8.GetByteCount(document),
			};
			IntPtr cds = Marshal.AllocHGlobal(Marshal.SizeOf(data));
			try
			{
				Marshal.StructureToPtr(data, cds, false);
				// Mono's own SendMessage: the message goes to every window procedure of the handle.
				object[] m = { Message.Create(new IntPtr(hwnd), 0x4A, IntPtr.Zero, cds) };
				typeof(Form).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("SendMessage",
					System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Static, null,
					new[] { typeof(Message).MakeByRefType() }, null).Invoke(null, m);
			}
			finally
			{
				Marshal.FreeHGlobal(data.lpData);
				Marshal.FreeHGlobal(cds);
			}
		}

		public void Dispose() { }
	}

	public class CLMAppUtilClass : CLMAppUtil { }
}
