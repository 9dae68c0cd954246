// Stand-in for LMUtilCOM9 (the engine's utility library, outside code not available here):
// CLMUtil, path helpers (relative/absolute paths, names valid on an FTP server, where a file is).
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;

namespace LMUtilCOM9
{
	public interface ILMUtil
	{
		string FileToAbsolutePath(string basePath, string file);
		string FileToRelatifPath(string basePath, string file);
	}

	public class CLMUtil : ILMUtil
	{
		private const int GFL_NONE = 0, GFL_LOCAL = 1, GFL_URL = 2, GFL_RELATIVE = 3, GFL_UNC = 4;

		private static string Norm(string p) => (p ?? "").Replace('\\', '/');

		/// <summary>The file without the base folder ("" base: unchanged); a file outside base is unchanged.</summary>
		public string FileToRelatifPath(string basePath, string file)
		{
			if (string.IsNullOrEmpty(file) || string.IsNullOrEmpty(basePath)) return file ?? "";
			string b = Norm(basePath);
			if (!b.EndsWith("/")) b += "/";
			string f = Norm(file);
			return f.StartsWith(b, StringComparison.OrdinalIgnoreCase) ? file.Substring(b.Length) : file;
		}

		/// <summary>
		/// The full path of a file given relative to the base folder ("./" and "../" steps resolved, as
		/// in "./lmplayer.swf?file=./media/a.mp3" or "../lmpres.js"); a full path is unchanged.
		/// </summary>
		public string FileToAbsolutePath(string basePath, string file)
		{
			if (string.IsNullOrEmpty(file)) return "";
			if (GetFileLocation(file) != GFL_RELATIVE || string.IsNullOrEmpty(basePath)) return file;
			string b = basePath.EndsWith("\\") || basePath.EndsWith("/") ? basePath : basePath + Path.DirectorySeparatorChar;
			// The system's separators: Image.FromFile (GDI+) takes the path as it is.
			string path = (b + file).Replace('\\', Path.DirectorySeparatorChar).Replace('/', Path.DirectorySeparatorChar);
			var parts = path.Split(Path.DirectorySeparatorChar).ToList();
			for (int i = 1; i < parts.Count; i++)
			{
				if (parts[i] == ".") parts.RemoveAt(i--);
				else if (parts[i] == ".." && i > 1 && parts[i - 1] != "..") { parts.RemoveRange(i - 1, 2); i -= 2; }
			}
			return string.Join(Path.DirectorySeparatorChar.ToString(), parts);
		}

		/// <summary>
		/// The name with only characters an FTP server and a browser take (letters without accents,
		/// digits, '.', '-', '_'; others become '_'); the base folder part, when name starts with it, is kept.
		/// </summary>
		public string ValidateNameForFTP(string basePath, string name)
		{
			if (string.IsNullOrEmpty(name)) return name ?? "";
			string head = "", rest = name;
			if (!string.IsNullOrEmpty(basePath) && Norm(name).StartsWith(Norm(basePath), StringComparison.OrdinalIgnoreCase))
			{
				head = name.Substring(0, basePath.Length);
				rest = name.Substring(basePath.Length);
			}
			var sb = new StringBuilder();
			foreach (char c in rest.Normalize(NormalizationForm.FormD))
			{
				if (CharUnicodeInfo.GetUnicodeCategory(c) == UnicodeCategory.NonSpacingMark) continue;
				bool ok = (c < 128 && char.IsLetterOrDigit(c)) || c == '.' || c == '-' || c == '_' || c == '\\' || c == '/';
				sb.Append(ok ? c : '_');
			}
			return head + sb.ToString();
		}

		/// <summary>Where a file is: 1 local full path, 2 web address, 3 relative path, 4 network (UNC) path, 0 none.</summary>
		public int GetFileLocation(string file)
		{
			if (string.IsNullOrEmpty(file)) return GFL_NONE;
			if (file.Contains("://") || file.StartsWith("mailto:", StringComparison.OrdinalIgnoreCase)) return GFL_URL;
			if (file.StartsWith("\\\\") || file.StartsWith("//")) return GFL_UNC;
			if (file.StartsWith("/") || (file.Length > 2 && file[1] == ':' && (file[2] == '\\' || file[2] == '/'))) return GFL_LOCAL;
			return GFL_RELATIVE;
		}
	}

	public class CLMUtilClass : CLMUtil { }
}
