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

		/// <summary>The palette file of the page (the project's folder holds the palettes).</summary>
		public string PaletteFilename { get; set; } = "";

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
			RaiseEventPaletteChanged();
		}

		public void AddMaskColor(int r, int g, int b, int t, string name)
		{
			m_palette.Add(new MaskColor { R = (byte)r, G = (byte)g, B = (byte)b, T = t, Name = name ?? "" });
			SetModified();
			RaiseEventPaletteChanged();
		}

		public void RemoveMaskColor(int index)
		{
			if (index < 0 || index >= m_palette.Count) return;
			m_palette.RemoveAt(index);
			SetModified();
			RaiseEventPaletteChanged();
		}

		/// <summary>
		/// Resolves a colour string: opacity 0..1, r, g, b, and the palette index (-1 for a literal
		/// colour). "Name:AA" gives the palette colour Name with alpha AA; "ARGB:AARRGGBB" a literal
		/// colour. An unknown name leaves the outputs as they were.
		/// </summary>
		public void FindColorInPalette(string color, ref double opacity, ref int r, ref int g, ref int b, ref int index, int flag)
		{
			color = color ?? "";
			if (color.StartsWith("ARGB:", StringComparison.OrdinalIgnoreCase))
			{
				string hex = color.Substring(5).PadLeft(8, '0');
				if (uint.TryParse(hex.Substring(0, 8), NumberStyles.HexNumber, CultureInfo.InvariantCulture, out uint argb))
				{
					opacity = ((argb >> 24) & 0xFF) / 255.0;
					r = (int)((argb >> 16) & 0xFF); g = (int)((argb >> 8) & 0xFF); b = (int)(argb & 0xFF);
				}
				index = -1;
				return;
			}
			string name = color, alpha = null;
			int i = name.IndexOf(':');
			if (i >= 0) { alpha = name.Substring(i + 1); name = name.Substring(0, i); }
			i = name.IndexOf(';');
			if (i >= 0) name = name.Substring(0, i);
			int k = m_palette.FindIndex(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));
			if (k < 0) return;
			var pc = m_palette[k];
			r = pc.R; g = pc.G; b = pc.B; index = k;
			opacity = alpha != null && int.TryParse(alpha, NumberStyles.HexNumber, CultureInfo.InvariantCulture, out int a)
				? a / 255.0 : 1.0 - pc.T / 100.0;
		}

		/// <summary>The 16 custom colours of the colour dialog (as Windows keeps them, 0x00BBGGRR).</summary>
		public void GetCustomColors(ref Array colors) { colors = (int[])m_customColors.Clone(); }
		public void SetCustomColors(int[] colors) { if (colors != null) m_customColors = (int[])colors.Clone(); }

		/// <summary>
		/// Writes the palette as a palette file (.LMPAL in the project folder): "MASKCOLOR {", one
		/// "name t r g b" line per colour, "}" (FormSelectPalette reads the last three tokens as R G B).
		/// </summary>
		public void SaveTemplateColors(string filename)
		{
			if (string.IsNullOrEmpty(filename)) return;
			string f = Path.IsPathRooted(filename) ? filename : Path.Combine(ScnPath ?? "", filename);
			var lines = new List<string> { "MASKCOLOR {" };
			lines.AddRange(m_palette.Select(c => string.Join(" ", c.Name.Replace(' ', '_'), c.T, c.R, c.G, c.B)));
			lines.Add("}");
			File.WriteAllLines(f, lines);
		}
	}
}
