// Stand-in for LMHypAppWRP9 (the engine's application wrapper, outside code not available here):
// CLMAppUtil, the application helpers: page thumbnails, the single running instance, checks of the
// system at start.
using System;
using System.IO;

namespace LMHypAppWRP9
{
	public class CLMAppUtil : IDisposable
	{
		private string m_regBaseKey = "";

		public void Init(string regBaseKey) { m_regBaseKey = regBaseKey ?? ""; }

		/// <summary>Checks the system the program runs on at start; nothing is needed here.</summary>
		public void ValidQuicktimeAndOS() { }

		/// <summary>The thumbnail file of a page: "~tn_&lt;page name&gt;.png" beside the page file.</summary>
		public string GetPageThumbnailFilename(string pagefile)
		{
			if (string.IsNullOrEmpty(pagefile)) return "";
			string dir = Path.GetDirectoryName(pagefile.Replace('\\', Path.DirectorySeparatorChar)) ?? "";
			return Path.Combine(dir, "~tn_" + Path.GetFileNameWithoutExtension(pagefile) + ".png");
		}

		/// <summary>The window handle of another running instance of the program, 0 when there is none.</summary>
		public int FindMainInstance(string appName, string exePath, int hwnd)
		{
			// TODO behaviour: find another instance (each instance runs its own process here).
			return 0;
		}

		/// <summary>Hands a document to the other running instance.</summary>
		public void SendDocumentToInstance(int fromHwnd, int toHwnd, string document) { }

		public void Dispose() { }
	}

	public class CLMAppUtilClass : CLMAppUtil { }
}
