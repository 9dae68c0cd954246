// Stand-in for LMHypAppWRP9 (the engine's application wrapper, outside code not available here):
// CLMPreference, the program's preferences (editing grid, window bounds, recent files, named
// settings, external browsers), kept in the engine's settings store under the program's base key.
using System;
using System.Collections.Generic;
using System.Globalization;
using LMHypKernelWrp9;
using Settings = LMHypKernelWrp9.CLMKernel.Settings;

namespace LMHypAppWRP9
{
	public interface ILMPreference
	{
		int GetBrowserCount { get; }
		int GridActive { get; }
		int GridVisible { get; }
	}

	public class CLMPreference : ILMPreference, IDisposable
	{
		private const int MaxHistory = 10;
		private string m_regBaseKey = "";

		private string Get(string name, string def) => Settings.Get(m_regBaseKey, "Preferences\\" + name, def);
		private void Set(string name, string value) => Settings.Set(m_regBaseKey, "Preferences\\" + name, value);
		private int GetInt(string name, int def) =>
			int.TryParse(Get(name, ""), NumberStyles.Integer, CultureInfo.InvariantCulture, out int v) ? v : def;
		private void SetInt(string name, long value) => Set(name, value.ToString(CultureInfo.InvariantCulture));

		/// <summary>Reads the preferences kept under the program's base key.</summary>
		public void Load(string regBaseKey) { m_regBaseKey = regBaseKey ?? ""; }

		/// <summary>The preferences are written as they change; Save keeps the store on disk.</summary>
		public void Save() { Settings.Flush(); }
		public void Dispose() { }

		public string GetSetting(string name, string def) => Get("Settings\\" + name, def);
		public void SaveSetting(string name, string value) => Set("Settings\\" + name, value ?? "");

		public int GridActive { get => GetInt("GridActive", 0); set => SetInt("GridActive", value != 0 ? 1 : 0); }
		public int GridVisible { get => GetInt("GridVisible", 0); set => SetInt("GridVisible", value != 0 ? 1 : 0); }
		public int GridW { get => GetInt("GridW", 10); set => SetInt("GridW", value); }
		public int GridH { get => GetInt("GridH", 10); set => SetInt("GridH", value); }
		public int GridColorR { get => GetInt("GridColorR", 192); set => SetInt("GridColorR", value); }
		public int GridColorG { get => GetInt("GridColorG", 192); set => SetInt("GridColorG", value); }
		public int GridColorB { get => GetInt("GridColorB", 192); set => SetInt("GridColorB", value); }

		/// <summary>Hands the grid preferences to a document's kernel.</summary>
		public void SetKenelPreference(CLMKernel kernel)
		{
			kernel?.SetGrid(GridActive != 0, GridVisible != 0, GridW, GridH,
				System.Drawing.Color.FromArgb(GridColorR & 255, GridColorG & 255, GridColorB & 255));
		}

		/// <summary>
		/// The main window's state, position, size and rate (the split of the side panel) as last
		/// kept; never kept: not maximised, 1024 x 768 (at most the screen's working area) centred on
		/// it, rate 0.5.
		/// </summary>
		public void GetApplicationBound(ref long state, ref long left, ref long top, ref long width, ref long height, ref double rate)
		{
			var area = System.Windows.Forms.Screen.PrimaryScreen?.WorkingArea ?? new System.Drawing.Rectangle(0, 0, 1024, 768);
			int dw = Math.Min(1024, area.Width), dh = Math.Min(768, area.Height);
			state = GetInt("WindowState", 0);
			width = GetInt("WindowWidth", 0); height = GetInt("WindowHeight", 0);
			if (width <= 0 || height <= 0)
			{
				width = dw; height = dh;
				left = area.Left + (area.Width - dw) / 2; top = area.Top + (area.Height - dh) / 2;
			}
			else { left = GetInt("WindowLeft", 0); top = GetInt("WindowTop", 0); }
			rate = double.TryParse(Get("WindowRate", ""), NumberStyles.Float, CultureInfo.InvariantCulture, out double r) ? r : 0.5;
		}

		public void SetApplicationBound(long state, int left, int top, int width, int height, double rate)
		{
			SetInt("WindowState", state); SetInt("WindowLeft", left); SetInt("WindowTop", top);
			SetInt("WindowWidth", width); SetInt("WindowHeight", height);
			Set("WindowRate", rate.ToString(CultureInfo.InvariantCulture));
		}

		#region recent files
		private List<string> History()
		{
			var list = new List<string>();
			for (int i = 0; i < MaxHistory; i++)
			{
				string f = Get("History\\" + i, "");
				if (f != "") list.Add(f);
			}
			return list;
		}

		private void SetHistory(List<string> list)
		{
			for (int i = 0; i < MaxHistory; i++) Set("History\\" + i, i < list.Count ? list[i] : "");
		}

		public int GetNbHistoryFiles() => History().Count;
		public string GetHistoryFile(int index) { var h = History(); return index >= 0 && index < h.Count ? h[index] : ""; }

		/// <summary>Puts the file first in the recent files.</summary>
		public void SetHistoryFile(string filename)
		{
			var h = History();
			h.RemoveAll(f => string.Equals(f, filename, StringComparison.OrdinalIgnoreCase));
			h.Insert(0, filename ?? "");
			if (h.Count > MaxHistory) h.RemoveRange(MaxHistory, h.Count - MaxHistory);
			SetHistory(h);
		}

		public void RemoveHistoryFile(string filename)
		{
			var h = History();
			h.RemoveAll(f => string.Equals(f, filename, StringComparison.OrdinalIgnoreCase));
			SetHistory(h);
		}
		#endregion

		/// <summary>Number of external browsers the pages can be previewed in.</summary>
		public int GetBrowserCount => GetInt("Browsers\\Count", 0);

		/// <summary>Name and program of the external browser at index (0 .. GetBrowserCount - 1); "" when there is none.</summary>
		public void GetBrowser(int index, ref string name, ref string path)
		{
			string key = "Browsers\\" + index.ToString(CultureInfo.InvariantCulture) + "\\";
			name = Get(key + "Name", ""); path = Get(key + "Path", "");
		}

		/// <summary>Adds an external browser at the end of the list.</summary>
		public void AddBrowser(string name, string path)
		{
			int i = GetBrowserCount;
			SetBrowser(i, name, path);
			SetInt("Browsers\\Count", i + 1);
		}

		/// <summary>Changes the name and program of the external browser at index.</summary>
		public void SetBrowser(int index, string name, string path)
		{
			string key = "Browsers\\" + index.ToString(CultureInfo.InvariantCulture) + "\\";
			Set(key + "Name", name ?? ""); Set(key + "Path", path ?? "");
		}

		/// <summary>Removes the external browser at index; the ones after it move up.</summary>
		public void RemoveBrowser(int index)
		{
			int count = GetBrowserCount;
			if (index < 0 || index >= count) return;
			for (int i = index; i < count - 1; i++)
			{
				string name = "", path = "";
				GetBrowser(i + 1, ref name, ref path);
				SetBrowser(i, name, path);
			}
			SetBrowser(count - 1, "", "");
			SetInt("Browsers\\Count", count - 1);
		}
	}

	public class CLMPreferenceClass : CLMPreference { }
}
