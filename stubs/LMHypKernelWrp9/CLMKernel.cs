// Stand-in for LMHypKernelWrp9 (interop of the native editing engine, outside code not available
// here): CLMKernel, the editing engine of one document (its page, objects, selection, undo,
// palette, settings) and its events; ILMKernel, the interface some callers cast to; CLMKernelClass,
// the creatable class. This file holds the kernel's state, events, settings and the objects of the
// page; CLMKernel.Edit.cs the editing commands and undo, CLMKernel.Palette.cs the colours,
// CLMKernel.Page.cs the page files, paths and export, CLMKernel.View.cs the page shown and edited
// in the host window.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

[assembly: InternalsVisibleTo("LMHypAppWRP9")]
[assembly: InternalsVisibleTo("LMHypPageWRP9")]
[assembly: InternalsVisibleTo("LMHypTxtWRP9")]
[assembly: InternalsVisibleTo("LMUtilCOM9")]
[assembly: InternalsVisibleTo("LMScriptParserPrj9")]

namespace LMHypKernelWrp9
{
	public interface ILMKernel
	{
		int GetOpenFileInitialDirectory(string key, ref string directory);
		void SetOpenFileInitialDirectory(string key, string directory);
		void GetRegKeyBase(ref string key);
		bool isjQueryMobileVersion();
		string ScnPath { get; }
		void GetApplicationData(string key, ref string value);
		string PaletteFilename { get; }
	}

	public partial class CLMKernel : ILMKernel, _ILMKernelEvents_Event, IDisposable
	{
		#region events
		private readonly _ILMKernelEvents_SinkHelper m_sink = new _ILMKernelEvents_SinkHelper();

		/// <summary>The sink the engine raises its events through.</summary>
		internal _ILMKernelEvents Events => m_sink;

		public event _ILMKernelEvents_EventSelectionChangedEventHandler EventSelectionChanged
		{
			add { m_sink.m_EventSelectionChangedDelegate += value; }
			remove { m_sink.m_EventSelectionChangedDelegate -= value; }
		}
		public event _ILMKernelEvents_EventPageChangedEventHandler EventPageChanged
		{
			add { m_sink.m_EventPageChangedDelegate += value; }
			remove { m_sink.m_EventPageChangedDelegate -= value; }
		}
		public event _ILMKernelEvents_EventPageSavedEventHandler EventPageSaved
		{
			add { m_sink.m_EventPageSavedDelegate += value; }
			remove { m_sink.m_EventPageSavedDelegate -= value; }
		}
		public event _ILMKernelEvents_EventObjectModifiedEventHandler EventObjectModified
		{
			add { m_sink.m_EventObjectModifiedDelegate += value; }
			remove { m_sink.m_EventObjectModifiedDelegate -= value; }
		}
		public event _ILMKernelEvents_EventObjectMovedEventHandler EventObjectMoved
		{
			add { m_sink.m_EventObjectMovedDelegate += value; }
			remove { m_sink.m_EventObjectMovedDelegate -= value; }
		}
		public event _ILMKernelEvents_EventMouseMovedEventHandler EventMouseMoved
		{
			add { m_sink.m_EventMouseMovedDelegate += value; }
			remove { m_sink.m_EventMouseMovedDelegate -= value; }
		}
		public event _ILMKernelEvents_EventPaletteChangedEventHandler EventPaletteChanged
		{
			add { m_sink.m_EventPaletteChangedDelegate += value; }
			remove { m_sink.m_EventPaletteChangedDelegate -= value; }
		}
		public event _ILMKernelEvents_EventDoubleClickEventHandler EventDoubleClick
		{
			add { m_sink.m_EventDoubleClickDelegate += value; }
			remove { m_sink.m_EventDoubleClickDelegate -= value; }
		}
		public event _ILMKernelEvents_EventTextToolBarMustRefreshEventHandler EventTextToolBarMustRefresh
		{
			add { m_sink.m_EventTextToolBarMustRefreshDelegate += value; }
			remove { m_sink.m_EventTextToolBarMustRefreshDelegate -= value; }
		}
		public event _ILMKernelEvents_EventDeactivateAppAcceleratorEventHandler EventDeactivateAppAccelerator
		{
			add { m_sink.m_EventDeactivateAppAcceleratorDelegate += value; }
			remove { m_sink.m_EventDeactivateAppAcceleratorDelegate -= value; }
		}
		public event _ILMKernelEvents_EventActivateAppAcceleratorEventHandler EventActivateAppAccelerator
		{
			add { m_sink.m_EventActivateAppAcceleratorDelegate += value; }
			remove { m_sink.m_EventActivateAppAcceleratorDelegate -= value; }
		}
		public event _ILMKernelEvents_EventActivateApplicationEventHandler EventActivateApplication
		{
			add { m_sink.m_EventActivateApplicationDelegate += value; }
			remove { m_sink.m_EventActivateApplicationDelegate -= value; }
		}
		public event _ILMKernelEvents_EventActivateDocumentEventHandler EventActivateDocument
		{
			add { m_sink.m_EventActivateDocumentDelegate += value; }
			remove { m_sink.m_EventActivateDocumentDelegate -= value; }
		}
		public event _ILMKernelEvents_EventObjectNameChangedEventHandler EventObjectNameChanged
		{
			add { m_sink.m_EventObjectNameChangedDelegate += value; }
			remove { m_sink.m_EventObjectNameChangedDelegate -= value; }
		}

		/// <summary>
		/// A silent kernel shows no messages of its own (the program makes the document's kernel silent
		/// too, and still handles its events); DeactivateEvent stops the events.
		/// </summary>
		private bool m_silent;
		private bool m_eventsOff;
		private bool Raising => !m_eventsOff;

		internal void RaiseEventSelectionChanged() { if (Raising) m_sink.EventSelectionChanged(); }
		internal void RaiseEventObjectModified() { if (Raising) m_sink.EventObjectModified(); }
		internal void RaiseEventObjectMoved(bool zorderChanged) { if (Raising) m_sink.EventObjectMoved(zorderChanged); }
		internal void RaiseEventPaletteChanged() { if (Raising) m_sink.EventPaletteChanged(); }

		public void RaiseEventPageChanged() { if (Raising) m_sink.EventPageChanged(); }
		public void ForceEventObjectModified() { m_sink.EventObjectModified(); }
		public void SendEventSave(string pagename) { if (Raising) m_sink.EventPageSaved(pagename); }

		/// <summary>Stops the events of this kernel (the document is closing).</summary>
		public void DeactivateEvent() { m_eventsOff = true; }
		public void SetSilent(bool silent) { m_silent = silent; }
		#endregion

		#region creation and settings
		internal string m_regBaseKey = "";
		internal string m_environment = "";
		internal string m_exePath = "";
		internal string m_appName = "";
		internal string m_helpFile = "";
		private bool m_mobile;
		private readonly Dictionary<string, string> m_appData = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

		/// <summary>The window the kernel draws its page in (set by Initialise), or null.</summary>
		internal Control m_host;
		internal int HostHandle => m_host != null && m_host.IsHandleCreated ? m_host.Handle.ToInt32() : 0;

		public CLMKernel()
		{
			NewPage();
		}

		/// <summary>
		/// Sets the kernel up: host is the window (Form, window handle or Nothing) it draws in, then
		/// the registry base key, environment, CD-ROM, executable, application, COM and wrapper names,
		/// help file, the language/menu option and the mobile (jQuery mobile) flag.
		/// </summary>
		public void Initialise(object host, string regBaseKey, string environment, string cdrom, string exePath, string appName,
			string comName, string wrpName, string helpFile, int option, int mobile)
		{
			if (host is Control c) m_host = c;
			else if (host is IntPtr p && p != IntPtr.Zero) m_host = Control.FromHandle(p);
			m_regBaseKey = regBaseKey ?? "";
			m_environment = environment ?? "";
			m_exePath = exePath ?? "";
			m_appName = appName ?? "";
			m_helpFile = helpFile ?? "";
			m_mobile = mobile != 0;
			InitView();
		}

		public void DllInit() { }
		public void DllExit() { Settings.Flush(); }

		public void Dispose()
		{
			m_eventsOff = true;
			DetachView();
			foreach (var o in Objects) (o.ManagedObject as IDisposable)?.Dispose();
			Objects.Clear();
			m_selection.Clear();
		}

		public bool isjQueryMobileVersion() => m_mobile;

		private string m_activationExe = "", m_activationApp = "", m_activationProduct = "", m_activationKey = "";
		/// <summary>Keeps what the program identifies itself with; nothing here makes a licence valid.</summary>
		public void SetActivationData(string exePath, string appName, string productId, string regKey)
		{
			m_activationExe = exePath ?? ""; m_activationApp = appName ?? ""; m_activationProduct = productId ?? ""; m_activationKey = regKey ?? "";
		}

		public void GetRegKeyBase(ref string key) { key = m_regBaseKey; }

		/// <summary>The application's language ("en-US"), kept in the settings under Language.</summary>
		public void GetAppliactionLanguage(ref string lang)
		{
			lang = Settings.Get(m_regBaseKey, "Language", "");
			if (string.IsNullOrEmpty(lang)) lang = "en-US";
		}

		public void SetApplicationData(string key, string value) { m_appData[key ?? ""] = value ?? ""; }
		public void GetApplicationData(string key, ref string value) { value = m_appData.TryGetValue(key ?? "", out var v) ? v : ""; }

		/// <summary>
		/// 1 when the option is on in the application data or the settings, else 0; not set there,
		/// the page password (SHOW_PAGEPASSWORD) is on.
		/// </summary>
		public int IsApplicationOptionSet(string option)
		{
			string v = m_appData.TryGetValue(option ?? "", out var d) ? d : Settings.Get(m_regBaseKey, "Options\\" + option, "");
			if (v == "" && string.Equals(option, "SHOW_PAGEPASSWORD", StringComparison.OrdinalIgnoreCase)) return 1;
			return v == "1" || v.Equals("true", StringComparison.OrdinalIgnoreCase) ? 1 : 0;
		}

		/// <summary>A switch of the application (section, key) from the settings, or def.</summary>
		public int GetAppSwitch(string section, string key, int def)
		{
			string v = Settings.Get(m_regBaseKey, "Switches\\" + section + "\\" + key, "");
			return int.TryParse(v, NumberStyles.Integer, CultureInfo.InvariantCulture, out int r) ? r : def;
		}

		public void SetOpenFileInitialDirectory(string key, string directory) { Settings.Set(m_regBaseKey, "InitialDirectory\\" + key, directory ?? ""); }

		/// <summary>
		/// The directory for key: the last one kept (0); none kept yet, the user's documents folder
		/// and 1 (the program then keeps its own folder under it, "...\Projects\").
		/// </summary>
		public int GetOpenFileInitialDirectory(string key, ref string directory)
		{
			string v = Settings.Get(m_regBaseKey, "InitialDirectory\\" + key, "");
			if (v != "") { directory = v; return 0; }
			directory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments);
			return 1;
		}

		public void GetCacheDir(ref string dir)
		{
			dir = Path.Combine(Path.GetTempPath(), "LMHypCache") + Path.DirectorySeparatorChar;
			Directory.CreateDirectory(dir);
		}

		/// <summary>A fresh temporary folder for the jQuery previews; returns its path with a trailing separator.</summary>
		public string SetupjQTempDir()
		{
			string dir = Path.Combine(Path.GetTempPath(), "LMHypjQ");
			Directory.CreateDirectory(dir);
			return dir + Path.DirectorySeparatorChar;
		}

		public string LibraryURL { get; set; } = "";

		/// <summary>The editing grid (set from the preferences): snapping on, shown, cell size, colour.</summary>
		internal bool m_gridActive, m_gridVisible;
		internal int m_gridW = 10, m_gridH = 10;
		internal System.Drawing.Color m_gridColor = System.Drawing.Color.LightGray;
		internal void SetGrid(bool active, bool visible, int w, int h, System.Drawing.Color color)
		{
			m_gridActive = active; m_gridVisible = visible; m_gridW = w; m_gridH = h; m_gridColor = color;
			InvalidateWindow();
		}

		public string GetEditFont() => "Arial";
		public string GetEditFontRef() => "Arial";
		public int GetEditFontSizeRef() => 10;

		/// <summary>Handle of the kernel's native object, used by the callers only as an identity.</summary>
		public void GetObjectWrapped(ref int handle) { handle = RuntimeHelpers.GetHashCode(this); }

		/// <summary>"9.0.0.21" as a number that keeps the order of versions (9.000000021).</summary>
		public double VersionStringToDouble(string version)
		{
			var parts = (version ?? "").Split('.');
			double r = 0, scale = 1;
			foreach (var p in parts)
			{
				int.TryParse(p, NumberStyles.Integer, CultureInfo.InvariantCulture, out int n);
				r += n * scale;
				scale /= 1000;
			}
			return r;
		}

		public void SetFocus() { m_host?.Focus(); }
		public void UpdateWindows() { m_host?.Update(); }
		public void InvalidateWindow() { m_host?.Invalidate(true); }
		public void LocationChange() { InvalidateWindow(); }
		public void SetPipetteCursor() { if (m_host != null) m_host.Cursor = Cursors.Cross; }
		public bool IsCapture => m_host != null && m_host.Capture;
		public void Help(int topic) { }

		private const int KEY_ESCAPE = 27;
		/// <summary>A key for the editor: Escape ends the current action (and leaves the text being edited).</summary>
		public void KeyPress(int key)
		{
			if (key == KEY_ESCAPE)
			{
				CancelEditing();
				if (m_host != null) m_host.Capture = false;
			}
		}
		#endregion

		#region objects of the page
		/// <summary>The objects of the current page in z-order; the page object is first.</summary>
		internal readonly List<CLMObject> Objects = new List<CLMObject>();
		internal CLMObject PageObject => Objects.Count > 0 ? Objects[0] : null;
		private readonly List<string> m_selection = new List<string>();

		internal CLMObject FindObject(string name) =>
			string.IsNullOrEmpty(name) ? null : Objects.FirstOrDefault(o => string.Equals(o.objectname, name, StringComparison.OrdinalIgnoreCase));

		internal List<CLMObject> ChildrenOf(string name) =>
			Objects.Where(o => !o.IsRoot && string.Equals(o.ParentName, name, StringComparison.OrdinalIgnoreCase)).ToList();

		internal bool IsSelectedName(string name) => m_selection.Any(n => string.Equals(n, name, StringComparison.OrdinalIgnoreCase));

		/// <summary>The wrapper type of an engine type: the page and the texts have their own assemblies.</summary>
		internal static CLMObject CreateWrapper(string dllname)
		{
			string typeName = null;
			if (string.Equals(dllname, "LMPAGE.DLL", StringComparison.OrdinalIgnoreCase)) typeName = "LMHypPageWRP9.CLMPage, LMHypPageWRP9";
			else if (string.Equals(dllname, "LMTXT.DLL", StringComparison.OrdinalIgnoreCase)) typeName = "LMHypTxtWRP9.CLMTxt, LMHypTxtWRP9";
			var t = typeName == null ? null : Type.GetType(typeName, false, true);
			return t != null ? (CLMObject)Activator.CreateInstance(t) : new CLMObject();
		}

		/// <summary>Clears the page and puts a new page object ("Page") in it.</summary>
		internal void NewPage()
		{
			CancelEditing();
			DropObjectWindows();
			foreach (var o in Objects) (o.ManagedObject as IDisposable)?.Dispose();
			Objects.Clear();
			m_selection.Clear();
			var page = CreateWrapper("LMPAGE.DLL");
			page.m_kernel = this;
			page.dllname = "LMPAGE.DLL";
			page.objectname = "Page";
			page.w = 1000; page.h = 800;
			Objects.Add(page);
		}

		/// <summary>
		/// The plug-in's OBJ for an object type: the public class deriving from CLMManageObject in the
		/// assembly "&lt;typeName&gt;.dll" beside the program (case-insensitive), or null for the engine's own types.
		/// </summary>
		internal static object CreateManagedObject(string typeName)
		{
			try
			{
				string dir = AppDomain.CurrentDomain.BaseDirectory;
				string file = Directory.GetFiles(dir, "*.dll").FirstOrDefault(f =>
					string.Equals(Path.GetFileNameWithoutExtension(f), typeName, StringComparison.OrdinalIgnoreCase));
				if (file == null) return null;
				var asm = Assembly.LoadFrom(file);
				foreach (var t in asm.GetExportedTypes())
				{
					if (t.IsAbstract || !t.IsClass) continue;
					for (var b = t.BaseType; b != null; b = b.BaseType)
						if (b.Name == "CLMManageObject") return Activator.CreateInstance(t);
				}
			}
			catch (Exception) { }
			return null;
		}

		/// <summary>The plug-in OBJ of the object called name (KernManage.CKernelManage asks for it), or Nothing.</summary>
		public object GetManagedObject(string name) => FindObject(name)?.ManagedObject;

		public void GetObjectFromName(string name, ref CLMObject obj) { obj = FindObject(name); }
		public string GetPageObjectName() => PageObject?.objectname ?? "";

		/// <summary>True (-1) when an object of the page has that name.</summary>
		public bool IsObjectNameExist(string name) => FindObject(name) != null;

		/// <summary>Names of the objects, page first; Nothing when there are none (the engine's empty list).</summary>
		public void GetListObjectName(ref string[] names) { names = Objects.Count == 0 ? null : Objects.Select(o => o.objectname).ToArray(); }

		/// <summary>Names, edit visibility, lock state, thumbnails (HBITMAP) of the objects, for the object tree.</summary>
		public void GetListObjectNameTree(ref string[] names, ref int[] checksedit, ref int[] checkslock, ref int[] hbitmaps, int w, int h,
			ref string[] parents, ref string[] groupnames, ref int[] isgroup)
		{
			var list = Objects;
			names = list.Select(o => o.objectname).ToArray();
			checksedit = list.Select(o => o.IsEditVisible ? 1 : 0).ToArray();
			checkslock = list.Select(o => o.IsLock ? 1 : 0).ToArray();
			hbitmaps = list.Select(o => o.GetThumnail(w, h)).ToArray();
			parents = list.Select(o => o.ParentName).ToArray();
			groupnames = list.Select(o => o.groupName).ToArray();
			isgroup = list.Select(o => o.isGroup ? 1 : 0).ToArray();
		}

		/// <summary>
		/// Names, group ids (index of the object's group, -1 for none), parent ids (index of the parent,
		/// -1 for the page) and thumbnails (HBITMAP, 0 for none, w x h) of the objects, page first.
		/// </summary>
		public void GetListObjectNameFull(ref string[] names, ref int[] groupIds, ref int[] parentIds, ref int[] hbitmaps, int w, int h)
		{
			var list = Objects;
			names = list.Select(o => o.objectname).ToArray();
			groupIds = list.Select(o => list.IndexOf(FindObject(o.groupName))).ToArray();
			parentIds = list.Select(o => list.IndexOf(o.GetParentObject())).ToArray();
			hbitmaps = list.Select(o => o.GetThumnail(w, h)).ToArray();
		}

		/// <summary>
		/// The engine's own property object of an object. None (Nothing) for the page, a text, or a
		/// plug-in object whose OBJ gives its property class: the program uses that class or the
		/// page/text property classes of 012/014. For the other objects (the engine's own types, a
		/// plug-in without a property class) the general property model of the library
		/// (RalreRel.ClassBasePropertiesObject) over the object.
		/// </summary>
		public void GetObjectPropertiesFromName(string name, ref object properties)
		{
			properties = null;
			var o = FindObject(name);
			if (o == null || o.IsRoot || o.dllname == "LMTXT.DLL") return;
			if (o.ManagedObject != null && o.CallManaged("GetPropertyClass") != null) return;
			var t = Type.GetType("RalreRel.ClassBasePropertiesObject, RalreRel", false);
			if (t == null) return;
			properties = Activator.CreateInstance(t);
			t.GetMethod("SetObjectBase").Invoke(properties, new object[] { o });
		}

		/// <summary>Number of header and footer objects of the page (HeaderFooter 1 and 2).</summary>
		public void GetHeaderFooterCount(ref int headers, ref int footers)
		{
			headers = Objects.Count(o => o.HeaderFooter == 1);
			footers = Objects.Count(o => o.HeaderFooter == 2);
		}
		#endregion

		#region selection
		public int GetNSelect() => m_selection.Count;
		/// <summary>Names of the selected objects; Nothing when nothing is selected (the callers test Is Nothing).</summary>
		public void GetListNameSelect(ref string[] names) { names = m_selection.Count == 0 ? null : m_selection.ToArray(); }

		public void SetListNameSelect(string[] names) { ApplySelection(names); }

		public void UnSelectAll() { ApplySelection(new string[0]); }

		public void SelectAllClick()
		{
			SetListNameSelect(Objects.Where(o => !o.IsRoot && o.IsEditVisible && !o.IsLock).Select(o => o.objectname).ToArray());
		}

		/// <summary>The selected objects the editing commands act on (the page, when selected, is not one).</summary>
		internal IEnumerable<CLMObject> SelectedObjects => m_selection.Select(FindObject).Where(o => o != null && !o.IsRoot).ToList();

		/// <summary>Box around the selected objects (page coordinates).</summary>
		public void GetExtentSelection(ref int left, ref int top, ref int right, ref int bottom)
		{
			var sel = SelectedObjects.ToList();
			if (sel.Count == 0) { left = top = right = bottom = 0; return; }
			left = sel.Min(o => o.XRelativeToPage); top = sel.Min(o => o.YRelativeToPage);
			right = sel.Max(o => o.XRelativeToPage + o.w); bottom = sel.Max(o => o.YRelativeToPage + o.h);
		}
		#endregion

		#region settings store
		/// <summary>
		/// The engine's registry: values under the program's base key, kept in a file
		/// (application data folder/LMHyp/&lt;base key&gt;.ini) as "name=value" lines.
		/// </summary>
		internal static class Settings
		{
			private static readonly Dictionary<string, Dictionary<string, string>> s_cache = new Dictionary<string, Dictionary<string, string>>(StringComparer.OrdinalIgnoreCase);

			private static string FileOf(string regBase)
			{
				string name = string.Join("_", (regBase ?? "").Split(Path.GetInvalidFileNameChars().Concat(new[] { '\\', '/' }).ToArray(), StringSplitOptions.RemoveEmptyEntries));
				if (name == "") name = "default";
				return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "LMHyp", name + ".ini");
			}

			private static Dictionary<string, string> Load(string regBase)
			{
				regBase = regBase ?? "";
				if (s_cache.TryGetValue(regBase, out var d)) return d;
				d = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
				try
				{
					string f = FileOf(regBase);
					if (File.Exists(f))
						foreach (var line in File.ReadAllLines(f))
						{
							int i = line.IndexOf('=');
							if (i > 0) d[line.Substring(0, i)] = line.Substring(i + 1).Replace("\\n", "\n");
						}
				}
				catch (Exception) { }
				s_cache[regBase] = d;
				return d;
			}

			internal static string Get(string regBase, string name, string def) => Load(regBase).TryGetValue(name, out var v) ? v : def;

			internal static void Set(string regBase, string name, string value)
			{
				Load(regBase)[name] = value ?? "";
				Save(regBase ?? "");
			}

			internal static void Remove(string regBase, string name)
			{
				if (Load(regBase).Remove(name)) Save(regBase ?? "");
			}

			internal static IEnumerable<KeyValuePair<string, string>> All(string regBase) => Load(regBase).ToList();

			private static void Save(string regBase)
			{
				try
				{
					string f = FileOf(regBase);
					Directory.CreateDirectory(Path.GetDirectoryName(f));
					File.WriteAllLines(f, Load(regBase).Select(kv => kv.Key + "=" + kv.Value.Replace("\n", "\\n")));
				}
				catch (Exception) { }
			}

			internal static void Flush() { foreach (var k in s_cache.Keys.ToList()) Save(k); }
		}
		#endregion
	}

	public class CLMKernelClass : CLMKernel { }
}
