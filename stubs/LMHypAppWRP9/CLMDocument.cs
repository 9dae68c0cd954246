// Stand-in for LMHypAppWRP9 (the engine's application wrapper, outside code not available here):
// CLMDocument, one document window of the engine: it creates the document's kernel (GetKernel),
// loads pages into it and takes dropped or pasted files.
using System;
using System.IO;
using LMHypKernelWrp9;

namespace LMHypAppWRP9
{
	public class CLMDocument : IDisposable
	{
		private CLMKernel m_kernel;
		private LMMODE m_mode = LMMODE.M_NORMAL;

		/// <summary>Creates the document's kernel in the window given (Form, window handle or Nothing).</summary>
		public void Initialise(object host, string regBaseKey, string environment, string cdrom, string exePath, string appName,
			string comName, string wrpName, string helpFile, int menuMode, int mobile)
		{
			m_kernel?.Dispose();
			m_kernel = new CLMKernelClass();
			m_kernel.Initialise(host, regBaseKey, environment, cdrom, exePath, appName, comName, wrpName, helpFile, menuMode, mobile);
		}

		public void GetKernel(ref CLMKernel kernel) { kernel = m_kernel; }

		/// <summary>
		/// Loads a page file into the document's kernel; for a project file (.lwc, .lmc), the project's
		/// folders and settings and then its first page.
		/// </summary>
		public void LoadFile(string filename)
		{
			if (m_kernel == null) return;
			string ext = Path.GetExtension(filename ?? "").ToLowerInvariant();
			if (ext == ".lwc" || ext == ".lmc")
			{
				var project = new CLMProject(m_kernel);
				project.LoadFile(filename);
				if (project.Version == 0) return;
				filename = project.FirstPageFilename;
			}
			m_kernel.LoadFile(filename);
		}

		/// <summary>Editing (M_NORMAL) or preview mode.</summary>
		public void SetMode(LMMODE mode) { m_mode = mode; if (m_kernel != null) m_kernel.Mode = mode; }

		public void SetExtent(int x, int y, int w, int h) { m_kernel?.SetExtent(x, y, w, h); }

		/// <summary>A file dropped on the page: 1 when the engine made an object of it, else 0 (the program handles it).</summary>
		public int DropFile(string filename)
		{
			return m_kernel?.DropFileOnPage(filename) ?? 0;
		}

		/// <summary>Pastes clipboard data of a Windows format (text, bitmap file): 1 when pasted, else 0.</summary>
		public int PasteFromWinFormat(string format, ref string filename)
		{
			return m_kernel != null ? m_kernel.PasteFromClipboard(format, ref filename) : 0;
		}

		public void Dispose()
		{
			m_kernel?.Dispose();
			m_kernel = null;
		}
	}

	public class CLMDocumentClass : CLMDocument { }
}
