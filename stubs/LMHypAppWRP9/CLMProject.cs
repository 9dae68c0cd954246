// Stand-in for LMHypAppWRP9 (the engine's application wrapper, outside code not available here):
// CLMProject, the project of a document (project file .lwc/.lmc in the project folder: first and
// start page, web folder, page alignment and fill, admin area, meta tags, Hn tags, library it came
// from), read and written in the engine's block format.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using LMHypKernelWrp9;

namespace LMHypAppWRP9
{
	public interface ILMProject
	{
		string FirstPageFilename { get; set; }
		string Filename { get; }
		void Save();
		string LMLDescription { get; }
		string LMLFilename { get; }
	}

	public class CLMProject : ILMProject, IDisposable
	{
		internal CLMKernel m_kernel;
		private readonly Dictionary<int, string> m_hn = new Dictionary<int, string>();

		public CLMProject() { }

		/// <summary>A project working with the document's kernel (the kernel gets the project folder on LoadFile).</summary>
		public CLMProject(CLMKernel kernel) { m_kernel = kernel; }

		public void GetKernel(ref CLMKernel kernel) { kernel = m_kernel; }

		/// <summary>The project file; "" before LoadFile.</summary>
		public string Filename { get; private set; } = "";

		/// <summary>Version of the loaded project file; 0 when no project could be loaded.</summary>
		public double Version { get; private set; }

		public string FirstPageFilename { get; set; } = "";
		public string startPage { get; set; } = "";
		public enumAlignment projectAlignment { get; set; } = enumAlignment.alignLEFT;
		public int fillPct { get; set; }
		public LM_GENTYPE GenPag { get; set; } = LM_GENTYPE.LM_GENHTML;
		public bool UseAdmin { get; set; }
		public string adminUser { get; set; } = "";
		public string adminPassword { get; set; } = "";
		public string GoogleAnalytics { get; set; } = "";
		public string MetaTags { get; set; } = "";
		public string LMLDescription { get; private set; } = "";
		public string LMLFilename { get; private set; } = "";

		public string GetHn(int index) => m_hn.TryGetValue(index, out var v) ? v : "";
		public void SetHn(int index, string tag) { m_hn[index] = tag ?? ""; }

		// The project file: blocks opened by "NAME {" and closed by "}", one value a line, UTF-8.
		//   GENERAL {     the first page (".\index.pag"), then VERSION:, USEADMIN:, ADMINUSER:, ADMINPASSWORD:
		//   EXPORTHTML {  the start page ("index.html"), then WEBPATH: (the web folder), GENPAG:, ALIGN:,
		//                 FILLPCT:, GOOGLEANALYTICS:, METATAGS: (these two keep line breaks as \n, \ as \\)
		//   TagH {        the six heading tags H1..H6 (NULL: none)
		//   LIB_FROM {    the library the project came from (.lml file name), its description, NULL
		// Paths in the project folder are written ".\...".

		/// <summary>The web folder of a project whose file names none: "Web" in the project folder.</summary>
		internal const string DefaultWebFolder = ".\\Web\\";

		private string m_folder = "", m_webFolder = DefaultWebFolder;

		private static string Abs(string folder, string file)
		{
			if (string.IsNullOrEmpty(file) || file == "NULL") return "";
			if (file.StartsWith(".\\") || file.StartsWith("./"))
				return folder + file.Substring(2).Replace('\\', Path.DirectorySeparatorChar).Replace('/', Path.DirectorySeparatorChar);
			return file;
		}

		private string Rel(string file)
		{
			if (string.IsNullOrEmpty(file)) return "NULL";
			string f = file.Replace('\\', '/'), root = m_folder.Replace('\\', '/');
			return root != "" && f.StartsWith(root, StringComparison.OrdinalIgnoreCase) ? ".\\" + f.Substring(root.Length).Replace('/', '\\') : file;
		}

		private static string Esc(string s) => (s ?? "").Replace("\\", "\\\\").Replace("\r", "\\r").Replace("\n", "\\n");
		private static string Unesc(string s) => System.Text.RegularExpressions.Regex.Replace(s ?? "", "\\\\(.)", m => m.Groups[1].Value == "n" ? "\n" : m.Groups[1].Value == "r" ? "\r" : m.Groups[1].Value);

		private static int Int(string s) => int.TryParse(s, NumberStyles.Integer, CultureInfo.InvariantCulture, out int v) ? v : 0;

		/// <summary>
		/// Reads the project file and gives the document's kernel the project folder, the web folder
		/// and the project-wide settings. Version stays 0 when the file cannot be read as a project.
		/// </summary>
		public void LoadFile(string filename)
		{
			Version = 0;
			string[] lines;
			try { lines = File.ReadAllLines(filename ?? "", Encoding.UTF8); }
			catch (Exception) { return; }
			var blocks = new Dictionary<string, List<string>>(StringComparer.OrdinalIgnoreCase);
			List<string> cur = null;
			foreach (var raw in lines)
			{
				string line = raw.TrimEnd();
				if (cur == null && line.EndsWith(" {")) blocks[line.Substring(0, line.Length - 2).Trim()] = cur = new List<string>();
				else if (cur != null && line == "}") cur = null;
				else if (cur != null) cur.Add(line);
			}
			if (!blocks.TryGetValue("GENERAL", out var general) || general.Count == 0) return;

			Filename = filename;
			int cut = Math.Max(filename.LastIndexOf('\\'), filename.LastIndexOf('/'));
			m_folder = filename.Substring(0, cut + 1);
			string Get(string block, string key, string def = "")
			{
				if (!blocks.TryGetValue(block, out var b)) return def;
				var l = b.Skip(1).FirstOrDefault(x => x.StartsWith(key + ":", StringComparison.OrdinalIgnoreCase));
				return l == null ? def : l.Substring(key.Length + 1);
			}
			FirstPageFilename = Abs(m_folder, general[0].Trim());
			string version = Get("GENERAL", "VERSION", CLMKernel.EngineVersion);
			UseAdmin = Get("GENERAL", "USEADMIN") == "1";
			adminUser = Get("GENERAL", "ADMINUSER");
			adminPassword = Get("GENERAL", "ADMINPASSWORD");
			var export = blocks.TryGetValue("EXPORTHTML", out var e) ? e : new List<string>();
			startPage = export.Count > 0 && export[0].Trim() != "NULL" ? export[0].Trim() : "";
			m_webFolder = Get("EXPORTHTML", "WEBPATH", DefaultWebFolder);
			GenPag = (LM_GENTYPE)Int(Get("EXPORTHTML", "GENPAG"));
			projectAlignment = (enumAlignment)Int(Get("EXPORTHTML", "ALIGN"));
			fillPct = Int(Get("EXPORTHTML", "FILLPCT"));
			GoogleAnalytics = Unesc(Get("EXPORTHTML", "GOOGLEANALYTICS"));
			MetaTags = Unesc(Get("EXPORTHTML", "METATAGS"));
			m_hn.Clear();
			if (blocks.TryGetValue("TagH", out var tags))
				for (int i = 0; i < 6 && i < tags.Count; i++) if (tags[i].Trim() != "NULL") m_hn[i + 1] = tags[i].Trim();
			var lib = blocks.TryGetValue("LIB_FROM", out var libFrom) ? libFrom.Where(x => x.Trim() != "").ToList() : new List<string>();
			LMLFilename = lib.Count > 0 && lib[0] != "NULL" ? lib[0].Trim() : "";
			LMLDescription = lib.Count > 1 && lib[1] != "NULL" ? lib[1].Trim() : "";

			if (m_kernel != null)
			{
				m_kernel.ScnPath = m_folder;
				m_kernel.WebPath = Abs(m_folder, m_webFolder);
				for (int i = 1; i <= 6; i++) m_kernel.SetGlobalHn(i, GetHn(i));
				m_kernel.SetGlobalMetaTags(MetaTags);
				m_kernel.SetGlobalGoogleAnalytics(GoogleAnalytics);
				m_kernel.SetApplicationData("UseAdmin", UseAdmin ? "True" : "False");
				m_kernel.SetApplicationData("AdminUser", adminUser);
				m_kernel.SetApplicationData("AdminPassword", adminPassword);
			}
			Version = m_kernel != null ? m_kernel.VersionStringToDouble(version) : new CLMKernel().VersionStringToDouble(version);
		}

		/// <summary>Writes the project file (the file LoadFile read).</summary>
		public void Save()
		{
			if (string.IsNullOrEmpty(Filename)) return;
			var lines = new List<string>
			{
				"GENERAL {", Rel(FirstPageFilename), "VERSION:" + CLMKernel.EngineVersion, "USEADMIN:" + (UseAdmin ? "1" : "0"),
				"ADMINUSER:" + adminUser, "ADMINPASSWORD:" + adminPassword, "}",
				"EXPORTHTML {", string.IsNullOrEmpty(startPage) ? "NULL" : startPage, "WEBPATH:" + m_webFolder,
				"GENPAG:" + ((int)GenPag).ToString(CultureInfo.InvariantCulture), "ALIGN:" + ((int)projectAlignment).ToString(CultureInfo.InvariantCulture),
				"FILLPCT:" + fillPct.ToString(CultureInfo.InvariantCulture), "GOOGLEANALYTICS:" + Esc(GoogleAnalytics), "METATAGS:" + Esc(MetaTags), "}",
				"TagH {",
			};
			for (int i = 1; i <= 6; i++) lines.Add(GetHn(i) == "" ? "NULL" : GetHn(i));
			lines.AddRange(new[] { "}", "LIB_FROM {", LMLFilename == "" ? "NULL" : LMLFilename, LMLDescription == "" ? "NULL" : LMLDescription, "NULL", "}" });
			File.WriteAllLines(Filename, lines, new UTF8Encoding(false));
		}

		/// <summary>Keeps the page for undo before a project-wide change.</summary>
		public void PushUndo() { m_kernel?.PushUndoPageChange(); }

		public void Dispose() { }
	}
}
