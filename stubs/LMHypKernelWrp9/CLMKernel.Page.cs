// Stand-in for LMHypKernelWrp9 (interop of the native editing engine, outside code not available
// here): the kernel's page file (.pag), the project folder (ScnPath) and web folder (WebPath),
// path conversions, files imported into the project, the page's HTML export and the project-wide
// settings the program hands to the kernel (position, Hn tags, meta tags...).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;

namespace LMHypKernelWrp9
{
	public partial class CLMKernel
	{
		/// <summary>Version written in new pages; GetCurPageVersion gives the loaded page's.</summary>
		internal const string EngineVersion = "9.0.0.30";

		#region folders and paths
		private string m_scnPath = "";
		private string m_webPath;

		/// <summary>The project folder, with a trailing separator.</summary>
		public string ScnPath
		{
			get => m_scnPath;
			set => m_scnPath = WithSeparator(value);
		}

		/// <summary>The folder the site is generated in (the project folder until the project sets it), with a trailing separator.</summary>
		public string WebPath
		{
			get => m_webPath ?? m_scnPath;
			internal set => m_webPath = value == null ? null : WithSeparator(value);
		}

		/// <summary>The page's script (the functions of rollovers and event actions).</summary>
		public string LMScript { get; set; } = "";

		internal static string WithSeparator(string path)
		{
			if (string.IsNullOrEmpty(path)) return "";
			return path.EndsWith("\\") || path.EndsWith("/") ? path : path + Path.DirectorySeparatorChar;
		}

		/// <summary>A path as the project files keep it: ".\sub\file" inside the project folder, else unchanged.</summary>
		public string FileToRelatifPath(string file)
		{
			if (string.IsNullOrEmpty(file) || string.IsNullOrEmpty(m_scnPath)) return file ?? "";
			string full = Norm(file), root = Norm(m_scnPath);
			if (!full.StartsWith(root, StringComparison.OrdinalIgnoreCase)) return file;
			return ".\\" + full.Substring(root.Length).Replace('/', '\\');
		}

		/// <summary>A path of the web folder as the HTML refers to it ("images/a.png"), else unchanged.</summary>
		public string FileToRelatifPathWeb(string file)
		{
			if (string.IsNullOrEmpty(file)) return "";
			string full = Norm(file), root = Norm(WebPath);
			if (root == "" || !full.StartsWith(root, StringComparison.OrdinalIgnoreCase)) return file;
			return full.Substring(root.Length).Replace('\\', '/');
		}

		/// <summary>The full path of a project path (".\sub\file" in the project folder), else unchanged.</summary>
		public string FileToAbsolutePath(string file)
		{
			if (string.IsNullOrEmpty(file)) return "";
			if (file.StartsWith(".\\") || file.StartsWith("./"))
				return m_scnPath + file.Substring(2).Replace('\\', Path.DirectorySeparatorChar).Replace('/', Path.DirectorySeparatorChar);
			return file;
		}

		private static string Norm(string p) => (p ?? "").Replace('\\', '/');
		#endregion

		#region the current page
		private string m_pageFilename = "";
		private bool m_modified;
		private double m_pageVersion;

		internal void SetModified() { m_modified = true; }

		/// <summary>True when the page has changes not saved yet.</summary>
		public bool NeedSave => m_modified;

		public string GetCurrentPageFilename() => m_pageFilename;
		public void SetCurrentPageFilename(string filename) { m_pageFilename = filename ?? ""; }

		/// <summary>Title of the current page (the page object's caption).</summary>
		public string GetCurrentTitlePage() => PageObject?.S("CaptionTitle") ?? "";

		public double GetCurPageVersion() => m_pageVersion == 0 ? VersionStringToDouble(EngineVersion) : m_pageVersion;

		/// <summary>The web file of the current page: web folder, page name, the page's web extension.</summary>
		public void GetCurrentHTMLName(ref string name)
		{
			string ext = PageObject?.S("WebExtension", ".html") ?? ".html";
			name = WebPath + Path.GetFileNameWithoutExtension(m_pageFilename ?? "") + (ext == "" ? ".html" : ext);
		}

		/// <summary>The web extension (".html", ".php"...) of a page file.</summary>
		public string GetWebExtensionFromPageFile(string pagefile)
		{
			if (string.Equals(pagefile, m_pageFilename, StringComparison.OrdinalIgnoreCase) && PageObject != null)
				return PageObject.S("WebExtension", ".html");
			// TODO behaviour: read the page file's web extension field.
			return ".html";
		}

		/// <summary>Loads a page file (.pag) into the kernel in place of the current page.</summary>
		public void LoadFile(string filename)
		{
			NewPage();
			m_pageFilename = filename ?? "";
			m_undo.Clear();
			// TODO behaviour: read the page file ("NAME {" blocks, one value a line): the page's and each
			// object's fields, links, palette and script, and each plug-in object's own part through its
			// OBJ's Load(KernFileIO) on the same file handle.
			m_pageVersion = VersionStringToDouble(EngineVersion);
			m_modified = false;
			PlaceFloatingBoxs();
			InvalidateWindow();
			RaiseEventSelectionChanged();
			RaiseEventPageChanged();
		}

		public void ReLoadPage() { LoadFile(m_pageFilename); }

		/// <summary>Forgets the loaded page (no file, empty page).</summary>
		public void ClearLoadedFile()
		{
			NewPage();
			m_pageFilename = "";
			m_undo.Clear();
			m_modified = false;
			InvalidateWindow();
		}

		/// <summary>Saves the page file and writes the page's HTML, then raises EventPageSaved.</summary>
		public void SaveClick()
		{
			if (string.IsNullOrEmpty(m_pageFilename)) return;
			foreach (var o in Objects.ToList()) o.CallManaged("PreSave");
			// TODO behaviour: write the page file (the page's and objects' blocks, each plug-in's part
			// through its OBJ's Save(KernFileIO)) and export the page's HTML, CSS and script through the
			// objects' export methods (ExportCSSObject, ExportHTMLLayoutObjectPre..., ExportToDHTML,
			// ExportDHTMLOtherScriptPre/Next), with the admin page (LMAdminManagement.adminGenerator)
			// when the project's admin area is on.
			m_modified = false;
			SendEventSave(m_pageFilename);
		}

		/// <summary>
		/// Before the program leaves the page: saves it when it has changes. 1 = the program may go
		/// on, 0 = it must stop (the user cancelled).
		/// </summary>
		public int IsSave()
		{
			// TODO behaviour: ask the user (save / don't save / cancel) when the kernel is not silent.
			if (m_modified) SaveClick();
			return 1;
		}

		/// <summary>Writes the script file of the page's presentation (jQuery effects).</summary>
		public void BuildLMPresJS()
		{
			// TODO behaviour: generate the presentation script into the web folder.
		}

		/// <summary>Handle of a bitmap (HBITMAP) of the current page, 0 when none could be drawn.</summary>
		public int GetPageHBitmap()
		{
			// TODO behaviour: draw the page and its objects (OBJ Draw) into a bitmap.
			return 0;
		}
		#endregion

		#region files of the project
		/// <summary>
		/// Where a file used by the page goes in the web folder (dest). 0: no file; 1: nothing to copy
		/// (an address, or already in the web folder); 2: the file must be copied to dest.
		/// </summary>
		public int GetExportName(string src, ref string dest)
		{
			if (string.IsNullOrEmpty(src)) { dest = ""; return 0; }
			if (src.Contains("://") || src.StartsWith("mailto:", StringComparison.OrdinalIgnoreCase)) { dest = src; return 1; }
			string full = FileToAbsolutePath(src);
			if (Norm(full).StartsWith(Norm(WebPath), StringComparison.OrdinalIgnoreCase) && WebPath != "") { dest = full; return 1; }
			dest = WebPath + "images" + Path.DirectorySeparatorChar + Path.GetFileName(full.Replace('\\', Path.DirectorySeparatorChar));
			return 2;
		}

		/// <summary>Copies src to dest unless dest is already as new.</summary>
		public void FCopyCheckDate(string src, string dest)
		{
			try
			{
				string s = FileToAbsolutePath(src);
				if (!File.Exists(s)) return;
				if (File.Exists(dest) && File.GetLastWriteTimeUtc(dest) >= File.GetLastWriteTimeUtc(s)) return;
				Directory.CreateDirectory(Path.GetDirectoryName(dest));
				File.Copy(s, dest, true);
			}
			catch (Exception) { }
		}

		/// <summary>Copies a file into a folder of the project (ScnPath\folder\) unless it is there already.</summary>
		public void ImportFileToProject(string file, string folder)
		{
			try
			{
				string s = FileToAbsolutePath(file);
				if (!File.Exists(s) || string.IsNullOrEmpty(m_scnPath)) return;
				string dir = Path.Combine(m_scnPath, folder ?? "");
				string dest = Path.Combine(dir, Path.GetFileName(s));
				if (string.Equals(Path.GetFullPath(s), Path.GetFullPath(dest), StringComparison.OrdinalIgnoreCase)) return;
				Directory.CreateDirectory(dir);
				if (!File.Exists(dest)) File.Copy(s, dest);
			}
			catch (Exception) { }
		}

		/// <summary>Checks that a file an object uses exists; a missing one is written to the page log (ScnPath\WC6LOAD.LOG).</summary>
		public void CheckFile(ref string file, int a, int b, string pagefile, string objectName, string message)
		{
			string f = FileToAbsolutePath(file);
			if (string.IsNullOrEmpty(f) || f.Contains("://") || File.Exists(f)) return;
			try { File.AppendAllText(m_scnPath + "WC6LOAD.LOG", pagefile + " " + objectName + " " + message + " " + f + Environment.NewLine); }
			catch (Exception) { }
		}
		#endregion

		#region project settings handed to the kernel
		internal string m_startPage = "", m_firstPage = "", m_positionParam = "";
		internal bool m_positionFlag;
		internal enumProjectPageDimMode m_dimMode;
		internal enumAlignment m_alignment;
		internal double m_fillWidth = 1, m_fillHeight = 1;
		internal readonly Dictionary<int, string> m_globalHn = new Dictionary<int, string>();
		internal string m_globalMetaTags = "", m_globalGoogleAnalytics = "";

		/// <summary>How the project's pages sit in the browser: start page, first page, dimension mode, alignment, fill ratios.</summary>
		public void SetDHTMLProjectPosition(string startPage, string firstPage, string param, bool flag,
			enumProjectPageDimMode dimMode, enumAlignment alignment, double fillWidth, double fillHeight)
		{
			m_startPage = startPage ?? ""; m_firstPage = firstPage ?? ""; m_positionParam = param ?? ""; m_positionFlag = flag;
			m_dimMode = dimMode; m_alignment = alignment; m_fillWidth = fillWidth; m_fillHeight = fillHeight;
		}

		/// <summary>The project's tag for heading level index (1..6).</summary>
		public void SetGlobalHn(int index, string tag) { m_globalHn[index] = tag ?? ""; }

		/// <summary>The tag used for heading level index: the page's own unless it uses the project's.</summary>
		public string GetHn(int index)
		{
			var page = PageObject;
			if (page != null && !page.B("UseProjectTagHn", true)) return page.S("Hn" + index.ToString(CultureInfo.InvariantCulture));
			return m_globalHn.TryGetValue(index, out var v) ? v : "";
		}

		public void SetGlobalMetaTags(string tags) { m_globalMetaTags = tags ?? ""; }
		public void SetGlobalGoogleAnalytics(string code) { m_globalGoogleAnalytics = code ?? ""; }
		#endregion

		#region lists of the engine
		/// <summary>The gadgets a link can call (ids and names).</summary>
		public void GetListGadget(ref int[] ids, ref string[] names)
		{
			// TODO behaviour: the engine's gadget list (FormGadget expects its fixed order).
			ids = new int[0]; names = new string[0];
		}

		/// <summary>The border frames an object can have: file names, shown names, folders, extensions.</summary>
		public void GetListBorderFrames(ref string[] physNames, ref string[] logicNames, ref string[] paths, ref string[] extensions)
		{
			// TODO behaviour: the frames of the library folder beside the program.
			physNames = new string[0]; logicNames = new string[0]; paths = new string[0]; extensions = new string[0];
		}

		/// <summary>The appearance effects (ids and names).</summary>
		public void GetListEffectApp(ref int[] ids, ref string[] names)
		{
			// TODO behaviour: the engine's effect list.
			ids = new int[0]; names = new string[0];
		}
		#endregion

		#region temporary kernels and templates
		/// <summary>A silent kernel with the page file loaded (previews, page choosers).</summary>
		public CLMKernel GetTempKernel(string filename)
		{
			var k = new CLMKernel();
			k.SetSilent(true);
			k.m_regBaseKey = m_regBaseKey;
			k.m_mobile = m_mobile;
			k.ScnPath = ScnPath;
			k.LoadFile(filename);
			return k;
		}

		public void DestroyTempKernel(ref CLMKernel kernel)
		{
			kernel?.Dispose();
			kernel = null;
		}

		/// <summary>Creates the page file from a template page with the title given; true when it was written.</summary>
		public bool CreatePageFromTemplate(CLMKernel kernel, string file, string template, string title, int flag)
		{
			try
			{
				if (string.IsNullOrEmpty(template) || !File.Exists(template)) return false;
				Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(file)));
				File.Copy(template, file, true);
				// TODO behaviour: set the new page's title (the line after "PAGE {", "TT:" + title).
				return true;
			}
			catch (Exception) { return false; }
		}
		#endregion
	}
}
