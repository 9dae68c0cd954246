// Stand-in for LMHypAppWRP9 (the engine's application wrapper, outside code not available here):
// CLMProject, the project of a document (project file .lwc/.lmc in the project folder: first and
// start page, page alignment and fill, admin area, meta tags, Hn tags, library it came from).
using System;
using System.Collections.Generic;
using System.IO;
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

		/// <summary>Reads the project file, gives the kernel the project folder and loads the first page.</summary>
		public void LoadFile(string filename)
		{
			Version = 0;
			if (string.IsNullOrEmpty(filename) || !File.Exists(filename)) return;
			Filename = filename;
			if (m_kernel != null) m_kernel.ScnPath = Path.GetDirectoryName(Path.GetFullPath(filename));
			// TODO behaviour: read the project file ("GENERAL {" first page, "EXPORTHTML {" start page and
			// web folder, "LIB_FROM" library, alignment, fill, admin, meta tags, Hn tags, version), set the
			// kernel's web folder and load the first page into the kernel.
			Version = m_kernel != null ? m_kernel.VersionStringToDouble(CLMKernel.EngineVersion) : 9;
		}

		/// <summary>Writes the project file.</summary>
		public void Save()
		{
			// TODO behaviour: write the project file with the fields above.
		}

		/// <summary>Keeps the page for undo before a project-wide change.</summary>
		public void PushUndo() { m_kernel?.PushUndoPageChange(); }

		public void Dispose() { }
	}
}
