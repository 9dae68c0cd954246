// Stand-in for LMHypKernelWrp9 (interop of the native editing engine, outside code not available
// here): the kernel's palette (named colours "GlobalColor1", "GlobalColor2", "GlobalRollover",
// "GlobalSelect", "Color5".."Color10" and the user's own, each r, g, b, transparency), the colour
// strings the objects store ("GlobalColor2:BF" = palette colour with alpha BF, "ARGB:AARRGGBB" =
// a literal colour) and the custom colours of the colour dialog.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;

namespace LMHypKernelWrp9
{
	public partial class CLMKernel
	{
		internal sealed class MaskColor
		{
			internal byte R, G, B;
			internal int T;
			internal string Name = "";
		}

		internal readonly List<MaskColor> m_palette = DefaultPalette();
		private int[] m_customColors = new int[16];

		private static List<MaskColor> DefaultPalette()
		{
			string[] names = { "GlobalColor1", "GlobalColor2", "GlobalRollover", "GlobalSelect", "Color5", "Color6", "Color7", "Color8", "Color9", "Color10" };
			int[] rgb = { 0x000000, 0xFFFFFF, 0x3366CC, 0xFF9900, 0x333333, 0x666666, 0x999999, 0xCCCCCC, 0x006699, 0x990000 };
			return names.Select((n, i) => new MaskColor { Name = n, R = (byte)(rgb[i] >> 16), G = (byte)(rgb[i] >> 8), B = (byte)rgb[i] }).ToList();
		}

		private string m_paletteFile = "";
		/// <summary>True when the colours changed since the page was loaded (SaveClick then writes the palette file).</summary>
		private bool m_paletteModified;

		/// <summary>The palette file of the page (the project's folder holds the palettes); setting it takes its colours.</summary>
		public string PaletteFilename
		{
			get => m_paletteFile;
			set
			{
				m_paletteFile = value ?? "";
				if (ReadPaletteFile(m_paletteFile)) { SetModified(); RaiseEventPaletteChanged(); }
			}
		}

		/// <summary>Takes the colours of a palette file ("MASKCOLOR {", "name opacity r g b" lines, "}"); false when it has none.</summary>
		private bool ReadPaletteFile(string file)
		{
			try
			{
				if (string.IsNullOrEmpty(file) || !File.Exists(file)) return false;
				var colors = File.ReadAllLines(file).Select(ParseColor).Where(c => c != null).ToList();
				if (colors.Count == 0) return false;
				m_palette.Clear();
				m_palette.AddRange(colors);
				return true;
			}
			catch (Exception) { return false; }
		}

		/// <summary>A colour line "name opacity r g b" (opacity = 100 - transparency), or null.</summary>
		private static MaskColor ParseColor(string line)
		{
			var t = (line ?? "").Trim().Split(' ');
			if (t.Length != 5) return null;
			if (!int.TryParse(t[1], out int op) || !byte.TryParse(t[2], out byte r) || !byte.TryParse(t[3], out byte g) || !byte.TryParse(t[4], out byte b)) return null;
			return new MaskColor { Name = t[0], T = 100 - op, R = r, G = g, B = b };
		}

		private IEnumerable<string> ColorLines() =>
			m_palette.Select(c => string.Join(" ", c.Name.Replace(' ', '_'), 100 - c.T, c.R, c.G, c.B));

		/// <summary>The page's palette block: the palette file (".\x.LMPAL" or NULL), then the colours.</summary>
		private void WritePaletteBlock(global::KernFileIO.KernFileIO fio)
		{
			fio.WriteString("MASKCOLOR {");
			fio.WriteString(m_paletteFile == "" ? "NULL" : FileToRelatifPath(m_paletteFile));
			foreach (var line in ColorLines()) fio.WriteString(line);
			fio.WriteString("}");
		}

		/// <summary>Reads the page's palette block: the colours of the palette file when it exists, else those of the block.</summary>
		private void ReadPaletteBlock(global::KernFileIO.KernFileIO fio)
		{
			string file = ReadLine(fio) ?? "}";
			if (file == "}") return;
			var colors = new List<MaskColor>();
			string line;
			while ((line = ReadLine(fio)) != null && line != "}")
			{
				var c = ParseColor(line);
				if (c != null) colors.Add(c);
			}
			m_paletteFile = file == "NULL" ? "" : FileToAbsolutePath(file.Trim());
			if (ReadPaletteFile(m_paletteFile) || colors.Count == 0) return;
			m_palette.Clear();
			m_palette.AddRange(colors);
		}

		public int GetNMaskColor() => m_palette.Count;

		public void GetMaskColorAt(int index, ref int r, ref int g, ref int b, ref int t, ref string name)
		{
			if (index < 0 || index >= m_palette.Count) return;
			var c = m_palette[index];
			r = c.R; g = c.G; b = c.B; t = c.T; name = c.Name;
		}

		public void SetMaskColorAt(int index, byte r, byte g, byte b, int t, string name)
		{
			if (index < 0 || index >= m_palette.Count) return;
			var c = m_palette[index];
			c.R = r; c.G = g; c.B = b; c.T = t; c.Name = name ?? c.Name;
			SetModified();
			m_paletteModified = true;
			RaiseEventPaletteChanged();
		}

		public void AddMaskColor(int r, int g, int b, int t, string name)
		{
			m_palette.Add(new MaskColor { R = (byte)r, G = (byte)g, B = (byte)b, T = t, Name = name ?? "" });
			SetModified();
			m_paletteModified = true;
			RaiseEventPaletteChanged();
		}

		public void RemoveMaskColor(int index)
		{
			if (index < 0 || index >= m_palette.Count) return;
			m_palette.RemoveAt(index);
			SetModified();
			m_paletteModified = true;
			RaiseEventPaletteChanged();
		}

		/// <summary>
		/// Resolves a colour string: opacity 0..1, r, g, b, and the palette index (-1 for a literal
		/// colour). "Name:AA" gives the palette colour Name with alpha AA; "ARGB:AARRGGBB" a literal
		/// colour. An unknown name leaves the outputs as they were.
		/// </summary>
		public void FindColorInPalette(string color, ref double opacity, ref int r, ref int g, ref int b, ref int luminosity, int flag)
		{
			// "name[:AA][;LL]" or "ARGB:AARRGGBB[LL]": LL (hex) is a lightness 0..100 applied to the colour.
			color = color ?? "";
			string lum = null;
			int i = color.IndexOf(';');
			if (i >= 0) { lum = color.Substring(i + 1); color = color.Substring(0, i); }
			if (color.StartsWith("ARGB:", StringComparison.OrdinalIgnoreCase))
			{
				string hex = color.Substring(5).PadLeft(8, '0');
				if (hex.Length >= 10) lum = hex.Substring(8, 2);
				if (uint.TryParse(hex.Substring(0, 8), NumberStyles.HexNumber, CultureInfo.InvariantCulture, out uint argb))
				{
					opacity = ((argb >> 24) & 0xFF) / 255.0;
					r = (int)((argb >> 16) & 0xFF); g = (int)((argb >> 8) & 0xFF); b = (int)(argb & 0xFF);
				}
			}
			else
			{
				string name = color, alpha = null;
				i = name.IndexOf(':');
				if (i >= 0) { alpha = name.Substring(i + 1); name = name.Substring(0, i); }
				int k = m_palette.FindIndex(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));
				if (k < 0) return;
				var pc = m_palette[k];
				r = pc.R; g = pc.G; b = pc.B;
				opacity = alpha != null && int.TryParse(alpha, NumberStyles.HexNumber, CultureInfo.InvariantCulture, out int a)
					? a / 255.0 : 1.0 - pc.T / 100.0;
			}
			var col = System.Drawing.Color.FromArgb(r, g, b);
			if (lum != null && int.TryParse(lum, NumberStyles.HexNumber, CultureInfo.InvariantCulture, out int l))
			{
				luminosity = Math.Max(0, Math.Min(100, l));
				double h = col.GetHue() / 360.0, sat = col.GetSaturation(), li = luminosity / 100.0;
				double q = li < 0.5 ? li * (1 + sat) : li + sat - li * sat, p = 2 * li - q;
				r = HueToByte(p, q, h + 1.0 / 3); g = HueToByte(p, q, h); b = HueToByte(p, q, h - 1.0 / 3);
			}
			else luminosity = (int)Math.Round(col.GetBrightness() * 100);
		}

		static int HueToByte(double p, double q, double t)
		{
			if (t < 0) t += 1;
			if (t > 1) t -= 1;
			double v = t < 1.0 / 6 ? p + (q - p) * 6 * t : t < 0.5 ? q : t < 2.0 / 3 ? p + (q - p) * (2.0 / 3 - t) * 6 : p;
			return (int)Math.Round(v * 255);
		}

		/// <summary>The 16 custom colours of the colour dialog (as Windows keeps them, 0x00BBGGRR).</summary>
		public void GetCustomColors(ref Array colors) { colors = (int[])m_customColors.Clone(); }
		public void SetCustomColors(int[] colors) { if (colors != null) m_customColors = (int[])colors.Clone(); }

		/// <summary>
		/// Writes the palette as a palette file (.LMPAL in the project folder): "MASKCOLOR {", one
		/// "name opacity r g b" line per colour (opacity = 100 - transparency, as the program reads
		/// it back), "}" (FormSelectPalette reads the last three tokens as R G B).
		/// </summary>
		public void SaveTemplateColors(string filename)
		{
			if (string.IsNullOrEmpty(filename)) return;
			string f = Path.IsPathRooted(filename) ? filename : Path.Combine(ScnPath ?? "", filename);
			var lines = new List<string> { "MASKCOLOR {" };
			lines.AddRange(ColorLines());
			lines.Add("}");
			File.WriteAllLines(f, lines);
		}
	}
}
