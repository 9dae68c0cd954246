// Stand-in for LMHypKernelWrp9 (interop of the native editing engine, outside code not available
// here): the kernel's page file (.pag), the project folder (ScnPath) and web folder (WebPath),
// path conversions, files imported into the project, the page's HTML export and the project-wide
// settings the program hands to the kernel (position, Hn tags, meta tags...).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace LMHypKernelWrp9
{
	public partial class CLMKernel
	{
		/// <summary>Version written in the pages (VERSION line of the PAGE block); GetCurPageVersion gives the page's being read.</summary>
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

		/// <summary>
		/// A file of the web folder as the current page's HTML refers to it: "./images/a.png" in or
		/// below the page's folder, "../a.png" above it (the forms 030's ClassProcessWebFiles finds);
		/// else unchanged.
		/// </summary>
		public string FileToRelatifPathWeb(string file)
		{
			if (string.IsNullOrEmpty(file)) return "";
			string full = Norm(file), root = Norm(WebFolderOfPage()), web = Norm(WebPath), up = "";
			if (root == "" || !full.StartsWith(web, StringComparison.OrdinalIgnoreCase)) return file;
			while (root != "" && !full.StartsWith(root, StringComparison.OrdinalIgnoreCase))
			{
				root = root.Substring(0, root.TrimEnd('/').LastIndexOf('/') + 1);
				up += "../";
			}
			return (up == "" ? "./" : up) + full.Substring(root.Length);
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

		/// <summary>The folder of the current page's web file (the web folder when no page is loaded), with a separator.</summary>
		internal string WebFolderOfPage()
		{
			string html = "";
			GetCurrentHTMLName(ref html);
			return html == "" ? WebPath : html.Substring(0, html.Length - NameOf(html).Length);
		}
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

		/// <summary>
		/// The web file of the current page: the page's path under the project folder, placed under
		/// the web folder with names fit for FTP, and the page's web extension instead of ".pag".
		/// </summary>
		public void GetCurrentHTMLName(ref string name)
		{
			name = WebNameOfPage(m_pageFilename, PageObject?.S("WebExtension", ".html"));
		}

		internal string WebNameOfPage(string pagefile, string ext)
		{
			if (string.IsNullOrEmpty(pagefile)) return "";
			if (string.IsNullOrEmpty(ext)) ext = ".html";
			string rel = FileToRelatifPath(pagefile);
			rel = rel.StartsWith(".\\") ? rel.Substring(2) : NameOf(pagefile);
			int dot = rel.LastIndexOf('.');
			if (dot > Math.Max(rel.LastIndexOf('\\'), rel.LastIndexOf('/'))) rel = rel.Substring(0, dot);
			return WebPath + NameForFTP(rel + ext).Replace('\\', Path.DirectorySeparatorChar);
		}

		/// <summary>The last part of a path written with either separator.</summary>
		internal static string NameOf(string path)
		{
			path = path ?? "";
			return path.Substring(Math.Max(path.LastIndexOf('\\'), path.LastIndexOf('/')) + 1);
		}

		/// <summary>Characters an FTP server and a browser take (as LMUtilCOM9.CLMUtil.ValidateNameForFTP): others become '_'.</summary>
		private static string NameForFTP(string name)
		{
			var sb = new System.Text.StringBuilder();
			foreach (char c in name.Normalize(System.Text.NormalizationForm.FormD))
			{
				if (CharUnicodeInfo.GetUnicodeCategory(c) == UnicodeCategory.NonSpacingMark) continue;
				bool ok = (c < 128 && char.IsLetterOrDigit(c)) || c == '.' || c == '-' || c == '_' || c == '\\' || c == '/';
				sb.Append(ok ? c : '_');
			}
			return sb.ToString();
		}

		/// <summary>The web extension (".html", ".php"...) of a page file: the WEBEXT line of its PAGE block.</summary>
		public string GetWebExtensionFromPageFile(string pagefile)
		{
			if (string.Equals(pagefile, m_pageFilename, StringComparison.OrdinalIgnoreCase) && PageObject != null)
				return PageObject.S("WebExtension", ".html");
			try
			{
				bool inPage = false;
				foreach (var line in File.ReadLines(pagefile ?? ""))
				{
					if (line == "PAGE {") inPage = true;
					else if (inPage && line == "}") break;
					else if (inPage && line.StartsWith("WEBEXT:") && line.Length > 7) return line.Substring(7);
				}
			}
			catch (Exception) { }
			return ".html";
		}

		/// <summary>Loads a page file (.pag) into the kernel in place of the current page.</summary>
		public void LoadFile(string filename)
		{
			NewPage();
			m_pageFilename = filename ?? "";
			m_undo.Clear();
			m_pageVersion = VersionStringToDouble(EngineVersion);
			if (string.IsNullOrEmpty(m_scnPath) && m_pageFilename != "")
				ScnPath = m_pageFilename.Substring(0, m_pageFilename.Length - NameOf(m_pageFilename).Length);
			if (File.Exists(m_pageFilename)) ReadPageFile(m_pageFilename);
			// Read, the objects hold the page as this engine keeps it (what their Save writes and undo reads back).
			m_pageVersion = VersionStringToDouble(EngineVersion);
			PageObject.SetProp("Filename", m_pageFilename);
			m_modified = false;
			m_paletteModified = false;
			PlaceFloatingBoxs();
			ActivateObjects(Objects);
			InvalidateWindow();
			RaiseEventSelectionChanged();
			RaiseEventPageChanged();
		}

		/// <summary>The page shows these plug-in objects: each OBJ's OnActivated (its preview, its editor's browser...).</summary>
		internal static void ActivateObjects(IEnumerable<CLMObject> objects)
		{
			foreach (var o in objects.Where(o => o.ManagedObject != null).ToList()) Plugin(o, "OnActivated");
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

		/// <summary>
		/// Saves the page file (and the palette file when its colours changed), writes the page's
		/// HTML, CSS and script into the web folder, then raises EventPageSaved.
		/// </summary>
		public void SaveClick()
		{
			if (string.IsNullOrEmpty(m_pageFilename)) return;
			foreach (var o in Objects.ToList()) Plugin(o, "PreSave");
			WritePageFile(m_pageFilename);
			if (m_paletteModified && File.Exists(PaletteFilename)) SaveTemplateColors(PaletteFilename);
			m_paletteModified = false;
			ExportPage();
			m_modified = false;
			SendEventSave(m_pageFilename);
		}

		/// <summary>
		/// Before the program leaves the page: a page with changes asks the user (Yes saves it).
		/// 1 = the program may go on, 0 = it must stop (the user cancelled).
		/// </summary>
		public int IsSave()
		{
			if (!m_modified || string.IsNullOrEmpty(m_pageFilename)) return 1;
			var answer = MessageBox.Show(m_host?.FindForm(), "The page " + NameOf(m_pageFilename) + " has changed. Save the changes?",
				m_appName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question);
			if (answer == DialogResult.Cancel) return 0;
			if (answer == DialogResult.Yes) SaveClick();
			return 1;
		}

		/// <summary>Handle of a bitmap (HBITMAP) of the current page, 0 when none could be drawn.</summary>
		public int GetPageHBitmap()
		{
			IntPtr none = IntPtr.Zero;
			using (var b = RenderPageBitmap()) return ToHBitmap(b, ref none);
		}
		#endregion

		#region page file
		// The page file: blocks opened by "NAME {" and closed by "}", one value a line, UTF-8, CRLF.
		//   PAGE {        TT:<title>, WEBEXT:<web extension>, VERSION:<engine version that wrote it>
		//                 (a page without one was written by this engine before it wrote the line:
		//                 its objects saved everything, as in the engine's version), then the page's
		//                 fields "Name:value"
		//   MASKCOLOR {   the palette file (".\x.LMPAL" or NULL), then "name opacity r g b" per colour
		//   SCRIPT {      the page's script on one line
		//   OBJECT {      an object's fields "Name:value" (a list: "Name[]:n" and n lines), its links
		//                 ("BRANCH {" blocks) and, for a plug-in object, its "TAG {" block: the OBJ's
		//                 Save/Load lines and a "}" the engine writes and reads.
		// Values keep line breaks as \n (and \\ for \); paths in the project folder are written ".\...".

		private static readonly HashSet<string> s_notSaved = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "Filename", "TextFocused", "CaptionTitle", "WebExtension" };

		internal static global::KernFileIO.KernFileIO Fio(FileStream fs)
		{
			return new global::KernFileIO.KernFileIO { hfile = fs.SafeFileHandle.DangerousGetHandle().ToInt32() };
		}

		/// <summary>The next line, or null at the end of the file.</summary>
		private static string ReadLine(global::KernFileIO.KernFileIO fio)
		{
			string s = null;
			try { fio.LoadStringW(ref s); } catch (EndOfStreamException) { return null; }
			return s;
		}

		internal static string Esc(string s) => (s ?? "").Replace("\\", "\\\\").Replace("\r", "\\r").Replace("\n", "\\n");

		internal static string Unesc(string s)
		{
			var sb = new System.Text.StringBuilder();
			for (int i = 0; i < s.Length; i++)
			{
				char c = s[i];
				if (c == '\\' && i + 1 < s.Length)
				{
					char n = s[++i];
					sb.Append(n == 'n' ? '\n' : n == 'r' ? '\r' : n);
				}
				else sb.Append(c);
			}
			return sb.ToString();
		}

		/// <summary>Calls a member of an object's plug-in OBJ; a failing plug-in does not stop the engine.</summary>
		internal static object Plugin(CLMObject o, string method, params object[] args)
		{
			try { return o.CallManaged(method, args); }
			catch (System.Reflection.TargetInvocationException) { return null; }
		}

		private string ValueToFile(object v)
		{
			if (v is bool b) return b ? "1" : "0";
			if (v is string s)
			{
				if (m_scnPath != "" && s.Length > m_scnPath.Length && Norm(s).StartsWith(Norm(m_scnPath), StringComparison.OrdinalIgnoreCase)) s = FileToRelatifPath(s);
				return Esc(s);
			}
			if (v is IFormattable f) return f.ToString(null, CultureInfo.InvariantCulture);
			return null;
		}

		private object ValueFromFile(string s)
		{
			s = Unesc(s);
			return s.StartsWith(".\\") ? FileToAbsolutePath(s) : s;
		}

		private void WriteFields(global::KernFileIO.KernFileIO fio, CLMObject o)
		{
			foreach (var kv in o.m_props.ToList())
			{
				if (s_notSaved.Contains(kv.Key) || kv.Value == null) continue;
				if (kv.Value is string[] list)
				{
					fio.WriteString(kv.Key + "[]:" + list.Length.ToString(CultureInfo.InvariantCulture));
					foreach (var item in list) fio.WriteString(ValueToFile(item ?? ""));
					continue;
				}
				string v = ValueToFile(kv.Value);
				if (v != null) fio.WriteString(kv.Key + ":" + v);
			}
			foreach (var br in o.m_branches)
			{
				fio.WriteString("BRANCH {");
				foreach (var p in typeof(CLMBranch).GetProperties().Where(p => p.CanWrite))
				{
					string v = ValueToFile(p.GetValue(br, null));
					if (v != null) fio.WriteString(p.Name + ":" + v);
				}
				fio.WriteString("}");
			}
		}

		/// <summary>Reads a "Name:value" line (or a list) into the object; false when the line is not a field.</summary>
		private bool ReadField(global::KernFileIO.KernFileIO fio, string line, CLMObject o)
		{
			int i = line.IndexOf(':');
			if (i <= 0) return false;
			string key = line.Substring(0, i), value = line.Substring(i + 1);
			if (key.EndsWith("[]"))
			{
				int.TryParse(value, NumberStyles.Integer, CultureInfo.InvariantCulture, out int n);
				var list = new string[Math.Max(n, 0)];
				for (int k = 0; k < list.Length; k++) list[k] = (string)ValueFromFile(ReadLine(fio) ?? "");
				o.SetProp(key.Substring(0, key.Length - 2), list);
			}
			else o.SetProp(key, ValueFromFile(value));
			return true;
		}

		private CLMBranch ReadBranch(global::KernFileIO.KernFileIO fio, CLMObject owner)
		{
			var br = new CLMBranch { m_kernel = this, m_owner = owner };
			string line;
			while ((line = ReadLine(fio)) != null && line != "}")
			{
				int i = line.IndexOf(':');
				var p = i > 0 ? typeof(CLMBranch).GetProperty(line.Substring(0, i)) : null;
				if (p == null || !p.CanWrite) continue;
				try { p.SetValue(br, Convert.ChangeType(ValueFromFile(line.Substring(i + 1)), p.PropertyType, CultureInfo.InvariantCulture), null); }
				catch (Exception) { }
			}
			return br;
		}

		/// <summary>Reads lines up to the closing "}" of the block (nested blocks included).</summary>
		private static void SkipBlock(global::KernFileIO.KernFileIO fio)
		{
			string line;
			int depth = 1;
			while (depth > 0 && (line = ReadLine(fio)) != null)
			{
				if (line == "}") depth--;
				else if (line.EndsWith(" {") && !line.Contains(":")) depth++;
			}
		}

		private static bool IsTag(string line) => line.EndsWith(" {") && !line.Contains(":");

		private void WritePageFile(string file)
		{
			string tmp = file + "~";
			using (var fs = new FileStream(tmp, FileMode.Create, FileAccess.ReadWrite))
			{
				var fio = Fio(fs);
				var page = PageObject;
				fio.WriteString("PAGE {");
				string title = page.S("CaptionTitle");
				fio.WriteString("TT:" + (title == "" ? "NULL" : Esc(title)));
				fio.WriteString("WEBEXT:" + page.S("WebExtension", ".html"));
				fio.WriteString("VERSION:" + EngineVersion);
				WriteFields(fio, page);
				fio.WriteString("}");
				WritePaletteBlock(fio);
				fio.WriteString("SCRIPT {");
				fio.WriteString(Esc(LMScript));
				fio.WriteString("}");
				foreach (var o in Objects.Skip(1).ToList())
				{
					fio.WriteString("OBJECT {");
					WriteFields(fio, o);
					string tag = o.ManagedObject == null ? null : Plugin(o, "SetPageMarkerTag") as string;
					if (!string.IsNullOrEmpty(tag))
					{
						fio.WriteString(tag);
						Plugin(o, "Save", fio);
						fio.WriteString("}");
					}
					fio.WriteString("}");
				}
			}
			File.Copy(tmp, file, true);
			File.Delete(tmp);
		}

		private void ReadPageFile(string file)
		{
			using (var fs = new FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
			{
				var fio = Fio(fs);
				string line;
				while ((line = ReadLine(fio)) != null)
				{
					switch (line.Trim())
					{
						case "PAGE {": ReadObjectBody(fio, PageObject, true); break;
						case "MASKCOLOR {": ReadPaletteBlock(fio); break;
						case "SCRIPT {":
							LMScript = Unesc(ReadLine(fio) ?? "");
							SkipBlock(fio);
							break;
						case "OBJECT {": ReadObject(fio); break;
						default:
							if (IsTag(line)) SkipBlock(fio);
							break;
					}
				}
			}
		}

		/// <summary>The fields and links of the page block (the title and web extension first).</summary>
		private void ReadObjectBody(global::KernFileIO.KernFileIO fio, CLMObject o, bool page)
		{
			string line;
			while ((line = ReadLine(fio)) != null && line != "}")
			{
				if (page && line.StartsWith("TT:")) o.SetProp("CaptionTitle", line == "TT:NULL" ? "" : Unesc(line.Substring(3)));
				else if (page && line.StartsWith("WEBEXT:")) o.SetProp("WebExtension", line.Substring(7));
				else if (page && line.StartsWith("VERSION:")) m_pageVersion = VersionStringToDouble(line.Substring(8));
				else if (line == "BRANCH {") o.m_branches.Add(ReadBranch(fio, o));
				else if (IsTag(line)) SkipBlock(fio);
				else ReadField(fio, line, o);
			}
		}

		/// <summary>
		/// An object block: its fields; the object of its type; for a plug-in type the OBJ, which is
		/// initialised with the object and then reads its own "TAG {" block through Load.
		/// </summary>
		private void ReadObject(global::KernFileIO.KernFileIO fio)
		{
			var fields = new CLMObject();
			var branches = new List<CLMBranch>();
			string line, tag = null;
			while ((line = ReadLine(fio)) != null && line != "}")
			{
				if (line == "BRANCH {") branches.Add(ReadBranch(fio, null));
				else if (IsTag(line)) { tag = line; break; }
				else ReadField(fio, line, fields);
			}
			var o = CreateWrapper(fields.dllname);
			o.m_kernel = this;
			foreach (var kv in fields.m_props) o.m_props[kv.Key] = kv.Value;
			foreach (var b in branches) { b.m_owner = o; o.m_branches.Add(b); }
			if (o.objectname == "" || FindObject(o.objectname) != null) o.objectname = NewObjectName(o.dllname);
			Objects.Add(o);

			o.ManagedObject = CreateManagedObject(Path.GetFileNameWithoutExtension(o.dllname));
			if (o.ManagedObject != null)
			{
				Plugin(o, "Init", o);
				// Init sets the type's defaults; the saved fields win.
				foreach (var kv in fields.m_props) o.m_props[kv.Key] = kv.Value;
			}
			if (tag == null) return;
			if (o.ManagedObject != null) Plugin(o, "Load", fio);
			SkipBlock(fio);   // the rest of the "TAG {" block and its "}"
			SkipBlock(fio);   // the object's "}"
		}
		#endregion

		#region the page's masked background
		/// <summary>The picture the page's masks make: IMAGES\&lt;page&gt;_masks.png in the project folder.</summary>
		private string MaskBackgroundFile()
		{
			string page = m_pageFilename == "" ? "page" : Path.GetFileNameWithoutExtension(NameOf(m_pageFilename));
			string dir = m_scnPath != "" ? m_scnPath + "IMAGES" : Path.Combine(Path.GetTempPath(), "LMHypMasks");
			return Path.Combine(dir, page + "_masks.png");
		}

		/// <summary>
		/// A page with masks (MaskSource and its mask files and colours, as LMImg colours its masked
		/// images) gets the picture they make as its background file, the size of the source. The
		/// page's ReGenerate (force) makes it its background; otherwise it is made again only while it
		/// is the background (a background file chosen since is kept).
		/// </summary>
		internal void RegeneratePageBackground(bool force)
		{
			var page = PageObject;
			if (page == null) return;
			string[] files = page.Strings("MaskFiles"), colors = page.Strings("MaskColors");
			string src = FileToAbsolutePath(page.S("MaskSource")), target = MaskBackgroundFile();
			if (files.Length == 0 || src == "") return;
			if (!force && !string.Equals(Norm(FileToAbsolutePath(page.S("BackgroundFile"))), Norm(target), StringComparison.OrdinalIgnoreCase)) return;
			var masks = new global::LMUtilRes9.CMask[files.Length];
			for (int i = 0; i < files.Length; i++)
			{
				var m = masks[i] = new global::LMUtilRes9.CMask { filename = FileToAbsolutePath(files[i]) };
				double a = -1; int r = 0, g = 0, b = 0, lum = 0;
				FindColorInPalette(i < colors.Length ? colors[i] : "", ref a, ref r, ref g, ref b, ref lum, -1);
				m.maskcolor.name = i < colors.Length ? colors[i] : "";
				m.maskcolor.transparence = a < 0 ? 0 : a;
				m.maskcolor.r = r; m.maskcolor.g = g; m.maskcolor.b = b;
			}
			var size = new global::LMUtilRes9.CBmp(src);
			if (!size.Active()) size = new global::LMUtilRes9.CBmp(masks[0].filename);
			int w = size.Active() ? size.Width : Math.Max(page.w, 1), h = size.Active() ? size.Height : Math.Max(page.h, 1);
			size.Clear();
			var bmp = new global::LMUtilRes9.CBmp();
			try
			{
				bmp.ApplyMaskColor(w, h, masks, src);
				Directory.CreateDirectory(Path.GetDirectoryName(target));
				if (m_images.TryGetValue(target, out var old)) { old?.Dispose(); m_images.Remove(target); }
				bmp.Export(target, System.Drawing.Imaging.ImageFormat.Png);
				page.SetProp("BackgroundFile", target);
			}
			catch (Exception) { }
			finally { bmp.Clear(); }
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
			// Beside the page, in images\<page>_<file> (the program deletes images\<page>_* with the page).
			string html = "";
			GetCurrentHTMLName(ref html);
			string prefix = html == "" ? "" : Path.GetFileNameWithoutExtension(NameOf(html)) + "_";
			dest = WebFolderOfPage() + "images" + Path.DirectorySeparatorChar + prefix + NameOf(full);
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

		/// <summary>Checks that a file an object uses exists; a missing one is written to the page log (ScnPath\WC6LOAD.LOG): "time --- page;object;file;message file".</summary>
		public void CheckFile(ref string file, int a, int b, string pagefile, string objectName, string message)
		{
			string f = FileToAbsolutePath(file);
			if (string.IsNullOrEmpty(f) || f.Contains("://") || File.Exists(f)) return;
			try { File.AppendAllText(m_scnPath + "WC6LOAD.LOG", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss --- ", CultureInfo.InvariantCulture) + pagefile + ";" + objectName + ";" + f + ";" + message + " " + f + Environment.NewLine); }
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
		/// <summary>
		/// The gadgets a link can call ("GADGET : id", run by LMGadget in lmpres.js): ids and names.
		/// The link dialogs show the first nine by their place in the list (the fourth, closing the
		/// window, is not offered).
		/// </summary>
		public void GetListGadget(ref int[] ids, ref string[] names)
		{
			names = new[] { "Previous page", "Next page", "Print the page", "Close the window", "Reload the page",
				"Top of the page", "Send the page by e-mail", "Full screen", "Bottom of the page" };
			ids = Enumerable.Range(1, names.Length).ToArray();
		}

		/// <summary>
		/// The border frames an object can have: file names, shown names, folders, extensions. No frame
		/// library ships, so there is only the first entry, "no frame" (the object's BorderFrame "").
		/// </summary>
		public void GetListBorderFrames(ref string[] physNames, ref string[] logicNames, ref string[] paths, ref string[] extensions)
		{
			physNames = new[] { "" }; logicNames = new[] { "None" }; paths = new[] { "" }; extensions = new[] { "" };
		}

		/// <summary>
		/// The appearance effects (ids and names), played by LMDiv in lmpres.js after the object's
		/// appearance delay. The first, 0, is none.
		/// </summary>
		public void GetListEffectApp(ref int[] ids, ref string[] names)
		{
			ids = new[] { 0, 16, 17, 18, 19 };
			names = new[] { "None", "Fade in", "Slide in from the left", "Slide in from the top", "Zoom in" };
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
			k.m_webPath = m_webPath;
			// The project's settings, so that a page saved by the temporary kernel is exported as the document's would be.
			foreach (var kv in m_appData) k.m_appData[kv.Key] = kv.Value;
			foreach (var kv in m_globalHn) k.m_globalHn[kv.Key] = kv.Value;
			k.m_globalMetaTags = m_globalMetaTags; k.m_globalGoogleAnalytics = m_globalGoogleAnalytics;
			k.SetDHTMLProjectPosition(m_startPage, m_firstPage, m_positionParam, m_positionFlag, m_dimMode, m_alignment, m_fillWidth, m_fillHeight);
			k.LoadFile(filename);
			return k;
		}

		public void DestroyTempKernel(ref CLMKernel kernel)
		{
			kernel?.Dispose();
			kernel = null;
		}

		/// <summary>
		/// Creates the page file from a template page (a page file of the library) with the title
		/// given (the "TT:" line after "PAGE {"); true when it was written.
		/// </summary>
		public bool CreatePageFromTemplate(CLMKernel kernel, string file, string template, string title, int flag)
		{
			try
			{
				if (string.IsNullOrEmpty(template) || !File.Exists(template)) return false;
				var lines = File.ReadAllLines(template).ToList();
				int i = lines.IndexOf("PAGE {");
				if (i >= 0 && i + 1 < lines.Count && lines[i + 1].StartsWith("TT:")) lines[i + 1] = "TT:" + (string.IsNullOrEmpty(title) ? "NULL" : Esc(title));
				else if (i >= 0) lines.Insert(i + 1, "TT:" + (string.IsNullOrEmpty(title) ? "NULL" : Esc(title)));
				Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(file)));
				File.WriteAllLines(file, lines, new System.Text.UTF8Encoding(false));
				return true;
			}
			catch (Exception) { return false; }
		}
		#endregion
	}
}
