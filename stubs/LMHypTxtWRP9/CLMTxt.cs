// Stand-in for LMHypTxtWRP9 (the engine's text wrapper, outside code not available here): CLMTxt,
// a text object of the page, and CLMTxtBranch, a link inside a text with the events it can react
// to. The text's fields live in the object's property bag (so undo, copy and the page file keep
// them): "Text" (lines separated by "\n"), the formatting the text toolbar sets for the whole text
// ("TextFont", "TextSize" in points, "TextBold", "TextItalic", "TextUnderline", "TextColor" as
// "r,g,b", "TextAlign" 0 left 1 centre 2 right 3 justify, "TextBullet", "TextNumbered",
// "TextIndent" in steps), the link style (hyper*) and background, and "TextLinks": the span of each
// link as "start:length" separated by ";", in the order of the object's branches (branch i is the
// link of span i). Double-clicking a text edits it in a text box on the page.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using LMHypKernelWrp9;

namespace LMHypTxtWRP9
{
	public class CLMTxt : CLMObject
	{
		public string BgColorStr { get => S("BgColorStr"); set => SetProp("BgColorStr", value); }
		public bool hyperbold { get => B("hyperbold"); set => SetProp("hyperbold", value); }
		public bool hyperitalic { get => B("hyperitalic"); set => SetProp("hyperitalic", value); }
		public bool hyperunderline { get => B("hyperunderline", true); set => SetProp("hyperunderline", value); }
		public bool marquee { get => B("marquee"); set => SetProp("marquee", value); }

		/// <summary>Colour of the text's links.</summary>
		public void GetHyperColor(ref int r, ref int g, ref int b)
		{
			int c = I("HyperColor", 0x0000FF);
			r = (c >> 16) & 255; g = (c >> 8) & 255; b = c & 255;
		}

		public void SetHyperColor(byte r, byte g, byte b) { SetProp("HyperColor", (r << 16) | (g << 8) | b); }

		/// <summary>The text (lines separated by "\n").</summary>
		public string Text { get => S("Text"); set => SetProp("Text", (value ?? "").Replace("\r\n", "\n")); }

		private CLMKernel Kernel { get { CLMKernel k = null; GetKernel(ref k); return k; } }

		#region formatting (text toolbar)
		private const int TB_BOLD = 1, TB_ITALIC = 2, TB_UNDERLINE = 3, TB_COLOR = 4, TB_FONT = 5, TB_SIZE = 6, TB_BULLET = 7,
			TB_NUMBERED = 8, TB_ALIGN = 9, TB_INDENT = 10, TB_CUT = 12, TB_COPY = 13, TB_DELETE = 16, TB_SELECTALL = 17,
			TB_NEXTLINK = 18, TB_RESET = 19;
		private static readonly string[] FormatKeys = { "TextFont", "TextSize", "TextBold", "TextItalic", "TextUnderline", "TextColor", "TextAlign", "TextBullet", "TextNumbered", "TextIndent" };

		/// <summary>
		/// A command of the text toolbar: 1 bold, 2 italic, 3 underline ("1"/"0"), 4 colour "r,g,b",
		/// 5 font name, 6 size, 7 bullets, 8 numbering ("1"/"0"), 9 alignment "0".."3", 10 indent
		/// ("1" more, "0" less), 19 back to the plain format: they change the whole text (with an undo
		/// step). 12 cut, 13 copy, 16 delete, 17 select all, 18 next link act in the text being edited.
		/// </summary>
		public override void RaiseTextToolbarEvent(int id, string value)
		{
			value = value ?? "";
			var k = Kernel;
			switch (id)
			{
				case TB_CUT: m_editor?.Cut(); return;
				case TB_COPY: m_editor?.Copy(); return;
				case TB_DELETE:
					if (m_editor != null)
					{
						if (m_editor.SelectionLength == 0 && m_editor.SelectionStart < m_editor.TextLength) m_editor.SelectionLength = 1;
						m_editor.SelectedText = "";
					}
					return;
				case TB_SELECTALL: m_editor?.SelectAll(); return;
				case TB_NEXTLINK: SelectNextLink(); return;
			}
			if (id < TB_BOLD || (id > TB_INDENT && id != TB_RESET)) return;
			Commit();
			k?.PushUndoModifyObject(this);
			switch (id)
			{
				case TB_BOLD: SetProp("TextBold", value == "1" ? 1 : 0); break;
				case TB_ITALIC: SetProp("TextItalic", value == "1" ? 1 : 0); break;
				case TB_UNDERLINE: SetProp("TextUnderline", value == "1" ? 1 : 0); break;
				case TB_COLOR: SetProp("TextColor", value); break;
				case TB_FONT: if (value != "") SetProp("TextFont", value); break;
				case TB_SIZE:
					if (double.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, out double size) && size > 0) SetProp("TextSize", size);
					break;
				case TB_BULLET: SetProp("TextBullet", value == "1" ? 1 : 0); if (value == "1") SetProp("TextNumbered", 0); break;
				case TB_NUMBERED: SetProp("TextNumbered", value == "1" ? 1 : 0); if (value == "1") SetProp("TextBullet", 0); break;
				case TB_ALIGN: SetProp("TextAlign", int.TryParse(value, out int a) && a >= 0 && a <= 3 ? a : 0); break;
				case TB_INDENT: SetProp("TextIndent", Math.Max(0, I("TextIndent") + (value == "1" ? 1 : -1))); break;
				case TB_RESET: foreach (var key in FormatKeys) m_props.Remove(key); break;
			}
			UpdateEditorLook();
			k?.ReflectPropertyChange(objectname);
			k?.RaiseEventTextToolBarMustRefresh(id.ToString(CultureInfo.InvariantCulture));
		}

		/// <summary>The state the text toolbar shows for a command (see RaiseTextToolbarEvent).</summary>
		public override void GetTextToolbarState(int id, ref string state)
		{
			switch (id)
			{
				case TB_BOLD: state = F("TextBold").ToString(CultureInfo.InvariantCulture); break;
				case TB_ITALIC: state = F("TextItalic").ToString(CultureInfo.InvariantCulture); break;
				case TB_UNDERLINE: state = F("TextUnderline").ToString(CultureInfo.InvariantCulture); break;
				case TB_COLOR: var c = TextColor; state = c.R + "," + c.G + "," + c.B; break;
				case TB_FONT: state = FontName; break;
				case TB_SIZE: state = FontSize.ToString(CultureInfo.InvariantCulture); break;
				case TB_BULLET: state = F("TextBullet").ToString(CultureInfo.InvariantCulture); break;
				case TB_NUMBERED: state = F("TextNumbered").ToString(CultureInfo.InvariantCulture); break;
				case TB_ALIGN: state = I("TextAlign").ToString(CultureInfo.InvariantCulture); break;
				case TB_INDENT: state = I("TextIndent").ToString(CultureInfo.InvariantCulture); break;
				default: state = ""; break;
			}
		}

		private string FontName => S("TextFont", "Arial");
		private float FontSize => (float)D("TextSize", 10);

		private Color TextColor
		{
			get
			{
				var p = S("TextColor", "0,0,0").Split(',');
				return p.Length == 3 && int.TryParse(p[0], out int r) && int.TryParse(p[1], out int g) && int.TryParse(p[2], out int b)
					? Color.FromArgb(r & 255, g & 255, b & 255) : Color.Black;
			}
		}

		private Font CreateFont(bool underline)
		{
			var style = (B("TextBold") ? FontStyle.Bold : 0) | (B("TextItalic") ? FontStyle.Italic : 0) | (underline || B("TextUnderline") ? FontStyle.Underline : 0);
			try { return new Font(FontName, FontSize, style); }
			catch (Exception) { return new Font("Arial", FontSize > 0 ? FontSize : 10, style); }
		}

		private Color Background(Color def)
		{
			var k = Kernel;
			return k != null && BgColorStr != "" ? k.ResolveColor(BgColorStr, def) : def;
		}
		#endregion

		#region links in the text
		/// <summary>The events a link of the text reacts to (the same as CLMTxtBranch's).</summary>
		public void GetLinkEventsName(ref string[] names) { new CLMTxtBranch().GetEventsName(ref names); }
		public void GetLinkEventsDescription(ref string[] descs) { new CLMTxtBranch().GetEventsDescription(ref descs); }

		private List<int[]> Spans()
		{
			var list = new List<int[]>();
			foreach (var part in S("TextLinks").Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries))
			{
				var p = part.Split(':');
				if (p.Length == 2 && int.TryParse(p[0], out int st) && int.TryParse(p[1], out int len)) list.Add(new[] { st, len });
			}
			while (list.Count < NBranch) list.Add(new[] { 0, 0 });
			return list;
		}

		private void SetSpans(List<int[]> spans)
		{
			int n = Text.Length;
			SetProp("TextLinks", string.Join(";", spans.Select(s =>
			{
				int st = Math.Min(Math.Max(s[0], 0), n);
				return st + ":" + Math.Min(Math.Max(s[1], 0), n - st);
			})));
		}

		/// <summary>
		/// The link of the selected text (the whole text when it is not being edited) in the text
		/// link dialog of LMWebCreatorTxtRes9 (ComTxtBranch.ModifyDialog, as the engine calls it): an
		/// existing link over the selection is edited, else a new one made; a link left without a
		/// target is removed.
		/// </summary>
		protected internal override bool EditLink()
		{
			var k = Kernel;
			if (k == null) return false;
			int start = 0, len = Text.Length;
			if (m_editor != null)
			{
				// The editor's lines end with Environment.NewLine, the text's with "\n".
				start = m_editor.Text.Substring(0, Math.Min(m_editor.SelectionStart, m_editor.TextLength)).Replace("\r\n", "\n").Length;
				len = m_editor.SelectedText.Replace("\r\n", "\n").Length;
				Commit();
			}
			var spans = Spans();
			int index = spans.FindIndex(s => len == 0 ? start >= s[0] && start <= s[0] + s[1] : start < s[0] + s[1] && s[0] < start + len);
			if (index < 0 && len == 0) return true;
			var t = Type.GetType("LMWebCreatorTxtRes9.ComTxtBranch, LMWebCreatorTxtRes9", false, true);
			if (t == null) return true;
			k.PushUndoModifyObject(this);
			bool isNew = index < 0;
			if (isNew) { index = NBranch; spans.Add(new[] { start, len }); }
			CLMBranch branch = null;
			GetBranch(index, ref branch);
			SetSpans(spans);
			object[] args = { this, new CLMTxtBranch(), branch, objectname, k.Language };
			long res = Convert.ToInt64(Invoke(t.GetMethod("ModifyDialog"), Activator.CreateInstance(t), args));
			if (!branch.IsBranchingSomewhere() && (res >= 0 || isNew))
			{
				RemoveBranch(index);
				spans.RemoveAt(index);
				SetSpans(spans);
			}
			k.ReflectPropertyChange(objectname);
			return true;
		}

		/// <summary>Selects the next link after the caret in the text being edited (from the start after the last).</summary>
		private void SelectNextLink()
		{
			if (m_editor == null) return;
			var spans = Spans().Where(s => s[1] > 0).OrderBy(s => s[0]).ToList();
			if (spans.Count == 0) return;
			string nl = Environment.NewLine;
			int caret = m_editor.Text.Substring(0, Math.Min(m_editor.SelectionStart + m_editor.SelectionLength, m_editor.TextLength)).Replace("\r\n", "\n").Length;
			var next = spans.FirstOrDefault(s => s[0] >= caret) ?? spans[0];
			string text = Text;
			int from = Math.Min(next[0], text.Length), to = Math.Min(next[0] + next[1], text.Length);
			m_editor.Select(text.Substring(0, from).Replace("\n", nl).Length, text.Substring(from, to - from).Replace("\n", nl).Length);
		}
		#endregion

		#region drawing
		/// <summary>The text as shown: bullets ("• ") or numbers ("1. ") before each line; map gives each character's place in it.</summary>
		private string DisplayText(out int[] map)
		{
			string text = Text;
			map = new int[text.Length + 1];
			bool bullet = B("TextBullet"), numbered = B("TextNumbered");
			var sb = new System.Text.StringBuilder();
			int line = 1;
			for (int i = 0; i <= text.Length; i++)
			{
				if ((i == 0 || text[i - 1] == '\n') && (bullet || numbered) && i < text.Length)
					sb.Append(bullet ? "\u2022 " : (line++).ToString(CultureInfo.InvariantCulture) + ". ");
				map[i] = sb.Length;
				if (i < text.Length) sb.Append(text[i]);
			}
			return sb.ToString();
		}

		/// <summary>Background, then the text in its font, colour and alignment, its links in the link colour.</summary>
		protected internal override void DrawContent(Graphics g, Rectangle r)
		{
			var bg = Background(Color.Empty);
			if (!bg.IsEmpty && bg.A > 0) using (var b = new SolidBrush(bg)) g.FillRectangle(b, r);
			string shown = DisplayText(out int[] map);
			var box = new RectangleF(r.X + 2 + 20 * I("TextIndent"), r.Y + 1, Math.Max(r.Width - 4 - 20 * I("TextIndent"), 1), Math.Max(r.Height - 2, 1));
			if (shown.Length == 0)
			{
				using (var pen = new Pen(Color.Silver) { DashStyle = System.Drawing.Drawing2D.DashStyle.Dot })
					g.DrawRectangle(pen, r.X, r.Y, Math.Max(r.Width - 1, 0), Math.Max(r.Height - 1, 0));
				return;
			}
			using (var fmt = new StringFormat())
			using (var font = CreateFont(false))
			using (var brush = new SolidBrush(TextColor))
			{
				int align = I("TextAlign");
				fmt.Alignment = align == 1 ? StringAlignment.Center : align == 2 ? StringAlignment.Far : StringAlignment.Near;
				g.DrawString(shown, font, brush, box, fmt);
				var spans = Spans().Where(s => s[1] > 0 && s[0] + s[1] <= Text.Length).Take(32).ToList();
				if (spans.Count == 0) return;
				int hr = 0, hg = 0, hb = 255;
				GetHyperColor(ref hr, ref hg, ref hb);
				fmt.SetMeasurableCharacterRanges(spans.Select(s => new CharacterRange(map[s[0]], map[s[0] + s[1]] - map[s[0]])).ToArray());
				using (var linkFont = CreateFont(hyperunderline))
				using (var linkBrush = new SolidBrush(Color.FromArgb(hr & 255, hg & 255, hb & 255)))
				using (var back = new SolidBrush(bg.IsEmpty || bg.A == 0 ? Color.White : bg))
				{
					var saved = g.Clip;
					foreach (var region in g.MeasureCharacterRanges(shown, font, box, fmt))
					{
						g.SetClip(region, System.Drawing.Drawing2D.CombineMode.Intersect);
						g.FillRectangle(back, r);
						g.DrawString(shown, linkFont, linkBrush, box, fmt);
						g.Clip = saved;
						region.Dispose();
					}
				}
			}
		}
		#endregion

		#region editing on the page
		private TextBox m_editor;

		public override bool IsTextFocused() => m_editor != null && IsSelected;

		public override bool Paste()
		{
			if (!IsTextFocused()) return false;
			m_editor.Paste();
			return true;
		}

		/// <summary>Opens a text box over the text on the page (double click): typing edits the text, Escape closes it.</summary>
		protected internal override bool EditContent()
		{
			var k = Kernel;
			var host = k?.ViewControl;
			if (host == null || IsLock) return false;
			if (m_editor != null) { m_editor.Focus(); return true; }
			m_editor = new TextBox
			{
				Multiline = true, AcceptsReturn = true, WordWrap = true, BorderStyle = BorderStyle.None,
				Text = Text.Replace("\n", Environment.NewLine),
			};
			UpdateEditorLook();
			m_editor.KeyDown += (s, e) => { if (e.KeyCode == Keys.Escape) { e.Handled = true; EndEdit(); k.ViewControl?.Focus(); } };
			m_editor.LostFocus += (s, e) => Commit();
			host.Controls.Add(m_editor);
			m_editor.BringToFront();
			m_editor.Focus();
			m_editor.Select(m_editor.TextLength, 0);
			k.InvalidateWindow();
			k.RaiseEventTextToolBarMustRefresh("0");
			return true;
		}

		private void UpdateEditorLook()
		{
			if (m_editor == null) return;
			var k = Kernel;
			var r = k.PageToView(new Rectangle(XRelativeToPage, YRelativeToPage, w, h));
			m_editor.Bounds = new Rectangle(r.X + 2 + 20 * I("TextIndent"), r.Y + 1, Math.Max(r.Width - 4 - 20 * I("TextIndent"), 20), Math.Max(r.Height - 2, 16));
			var old = m_editor.Font;
			m_editor.Font = CreateFont(false);
			if (old != null && !ReferenceEquals(old, Control.DefaultFont)) old.Dispose();
			m_editor.ForeColor = TextColor;
			m_editor.BackColor = Background(Color.White);
			int align = I("TextAlign");
			m_editor.TextAlign = align == 1 ? HorizontalAlignment.Center : align == 2 ? HorizontalAlignment.Right : HorizontalAlignment.Left;
		}

		/// <summary>Keeps what was typed in the text (one undo step), moving its links with the end of the text.</summary>
		private void Commit()
		{
			if (m_editor == null) return;
			string typed = m_editor.Text.Replace("\r\n", "\n");
			if (typed == Text) return;
			var k = Kernel;
			k?.PushUndoModifyObject(this);
			var spans = Spans();
			Text = typed;
			SetSpans(spans);
			k?.ReflectPropertyChange(objectname);
		}

		protected internal override void EndEdit()
		{
			if (m_editor == null) return;
			Commit();
			var ed = m_editor;
			m_editor = null;
			ed.Parent?.Controls.Remove(ed);
			ed.Dispose();
			var k = Kernel;
			k?.InvalidateWindow();
			k?.RaiseEventTextToolBarMustRefresh("0");
		}
		#endregion
	}

	public class CLMTxtBranch
	{
		private string[] m_eventsName = { "OnClick", "OnMouseEnter", "OnMouseLeave" };
		private string[] m_eventsDescription = { "Click", "Mouse enter", "Mouse leave" };

		public void GetEventsName(ref string[] names) { names = (string[])m_eventsName.Clone(); }
		public void GetEventsDescription(ref string[] descs) { descs = (string[])m_eventsDescription.Clone(); }
	}
}
