// Stand-in for LMHypKernelWrp9 (interop of the native editing engine, outside code not available
// here): the kernel's page view. The window given to Initialise (the program's page panel, a
// preview panel; not a top-level form) shows the page: background, grid, each object in z-order
// (plug-in objects through their OBJ's Draw, the engine's own types plainly), selection handles.
// Mouse and keys in it edit the page: click/ctrl-click/rubber band select, drag moves (snapping to
// the grid), handles resize, arrows move, Delete deletes, double click edits a text or calls the
// OBJ's DoubleClick; the engine's events tell the program. Also: bitmaps of the page and the
// objects, files dropped on the page and Windows clipboard formats pasted in it.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace LMHypKernelWrp9
{
	public partial class CLMKernel
	{
		#region the host window
		private Control m_view;

		/// <summary>Editing (M_NORMAL) or preview (M_PREVIEW: nothing is edited, a double click follows links).</summary>
		internal LMMODE Mode = LMMODE.M_NORMAL;

		/// <summary>The control the page is shown in, or null (no host, or a top-level form as host).</summary>
		internal Control ViewControl => m_view;

		/// <summary>Name of the clipboard format of the engine's objects (application data CLIPBOARD_FORMAT_ID).</summary>
		internal const string ClipboardFormatId = "LMHypKernelObjects";

		/// <summary>The language of the dialogs the engine opens ("en-US").</summary>
		internal string Language { get { string l = ""; GetAppliactionLanguage(ref l); return l; } }

		/// <summary>Called by Initialise: shows and edits the page in the host when it is a child window.</summary>
		internal void InitView()
		{
			m_appData["CLIPBOARD_FORMAT_ID"] = ClipboardFormatId;
			DetachView();
			if (m_host == null || m_host is Form) return;
			m_view = m_host;
			typeof(Control).GetMethod("SetStyle", BindingFlags.NonPublic | BindingFlags.Instance)?.Invoke(m_view, new object[] {
				ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.Selectable | ControlStyles.ResizeRedraw, true });
			m_view.Paint += OnViewPaint;
			m_view.MouseDown += OnViewMouseDown;
			m_view.MouseMove += OnViewMouseMove;
			m_view.MouseUp += OnViewMouseUp;
			m_view.MouseDoubleClick += OnViewMouseDoubleClick;
			m_view.PreviewKeyDown += OnViewPreviewKeyDown;
			m_view.KeyDown += OnViewKeyDown;
			m_view.Invalidate();
		}

		/// <summary>Lets the host go (the kernel is disposed or set up again).</summary>
		internal void DetachView()
		{
			if (m_view == null) return;
			foreach (var o in Objects) o.EndEdit();
			DropObjectWindows();
			m_view.Paint -= OnViewPaint;
			m_view.MouseDown -= OnViewMouseDown;
			m_view.MouseMove -= OnViewMouseMove;
			m_view.MouseUp -= OnViewMouseUp;
			m_view.MouseDoubleClick -= OnViewMouseDoubleClick;
			m_view.PreviewKeyDown -= OnViewPreviewKeyDown;
			m_view.KeyDown -= OnViewKeyDown;
			m_view.Invalidate();
			m_view = null;
		}

		/// <summary>Scroll offset of the view (a scrolling host shows the page from its scroll position).</summary>
		private Point ViewOffset => m_view is ScrollableControl sc && sc.AutoScroll ? sc.AutoScrollPosition : Point.Empty;
		private Point ViewToPage(Point p) { var o = ViewOffset; return new Point(p.X - o.X, p.Y - o.Y); }
		internal Rectangle PageToView(Rectangle r) { var o = ViewOffset; r.Offset(o.X, o.Y); return r; }
		#endregion

		#region object windows
		/// <summary>
		/// The objects' own windows: children of the view at the objects' boxes, made when a plug-in
		/// asks for its object's window (CLMObject.hwnd) to put a control of its own in it (024's
		/// browser). A window shows only while it holds controls; the mouse on them acts on the page.
		/// </summary>
		private readonly Dictionary<CLMObject, Control> m_objectWindows = new Dictionary<CLMObject, Control>();

		/// <summary>Handle of the object's window; the host's when the kernel has no view (or for the page).</summary>
		internal int ObjectWindowHandle(CLMObject o)
		{
			if (m_view == null || o.IsRoot) return HostHandle;
			if (!m_objectWindows.TryGetValue(o, out var win))
			{
				win = new Control { Visible = false };
				win.ControlAdded += (s, e) => { ForwardMouse(e.Control); PlaceObjectWindows(); };
				win.ControlRemoved += (s, e) => PlaceObjectWindows();
				m_view.Controls.Add(win);
				m_objectWindows[o] = win;
				PlaceObjectWindows();
			}
			return win.Handle.ToInt32();
		}

		/// <summary>Puts each object's window on the object's box in the view (hidden while empty, or when the object is not shown).</summary>
		internal void PlaceObjectWindows()
		{
			foreach (var kv in m_objectWindows)
			{
				var r = PageToView(BoxOf(kv.Key));
				if (kv.Value.Bounds != r) kv.Value.Bounds = r;
				bool show = kv.Value.Controls.Count > 0 && Objects.Contains(kv.Key) && IsShown(kv.Key);
				if (kv.Value.Visible != show) kv.Value.Visible = show;
			}
		}

		/// <summary>The page's objects are gone (another page, the view let go): so are their windows.</summary>
		internal void DropObjectWindows()
		{
			foreach (var win in m_objectWindows.Values.ToList()) win.Dispose();
			m_objectWindows.Clear();
		}

		/// <summary>The mouse on a control in an object's window acts on the page as it would on the view.</summary>
		private void ForwardMouse(Control c)
		{
			MouseEventArgs InView(MouseEventArgs e)
			{
				var p = m_view.PointToClient(c.PointToScreen(e.Location));
				return new MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta);
			}
			c.MouseDown += (s, e) => { if (m_view != null) OnViewMouseDown(m_view, InView(e)); };
			c.MouseMove += (s, e) => { if (m_view != null) OnViewMouseMove(m_view, InView(e)); };
			c.MouseUp += (s, e) => { if (m_view != null) OnViewMouseUp(m_view, InView(e)); };
			c.MouseDoubleClick += (s, e) => { if (m_view != null) OnViewMouseDoubleClick(m_view, InView(e)); };
		}
		#endregion

		#region painting
		/// <summary>Parents before their children, each list in z-order (the page first is left out).</summary>
		internal List<CLMObject> DrawOrder()
		{
			var result = new List<CLMObject>();
			var page = PageObject;
			if (page == null) return result;
			var byParent = Objects.Skip(1).ToLookup(o => FindObject(o.ParentName) == null ? page.objectname : o.ParentName, StringComparer.OrdinalIgnoreCase);
			var seen = new HashSet<CLMObject>();
			void Walk(string name)
			{
				foreach (var c in byParent[name])
					if (seen.Add(c)) { result.Add(c); Walk(c.objectname); }
			}
			Walk(page.objectname);
			return result;
		}

		/// <summary>Shown in the editor: visible, its group visible, and so are its parents.</summary>
		private static bool IsShown(CLMObject o)
		{
			for (int depth = 0; o != null && !o.IsRoot && depth < 64; o = o.GetParentObject(), depth++)
				if (!o.IsEditVisible || !o.IsGroupVisible()) return false;
			return true;
		}

		private static Rectangle BoxOf(CLMObject o) => new Rectangle(o.XRelativeToPage, o.YRelativeToPage, Math.Max(o.w, 1), Math.Max(o.h, 1));

		/// <summary>A colour string of the objects ("GlobalColor2:BF", "ARGB:AARRGGBB", "#RRGGBB"), or def.</summary>
		internal System.Drawing.Color ResolveColor(string color, System.Drawing.Color def)
		{
			if (string.IsNullOrEmpty(color)) return def;
			if (color.StartsWith("#") && int.TryParse(color.Substring(1), NumberStyles.HexNumber, CultureInfo.InvariantCulture, out int rgb))
				return System.Drawing.Color.FromArgb(255, (rgb >> 16) & 255, (rgb >> 8) & 255, rgb & 255);
			double op = -1; int r = 0, g = 0, b = 0, index = -2;
			FindColorInPalette(color, ref op, ref r, ref g, ref b, ref index, 0);
			if (index == -2) return def;
			return System.Drawing.Color.FromArgb((int)(Math.Max(0, Math.Min(1, op < 0 ? 1 : op)) * 255), r & 255, g & 255, b & 255);
		}

		private readonly Dictionary<string, Image> m_images = new Dictionary<string, Image>(StringComparer.OrdinalIgnoreCase);

		private Image CachedImage(string file)
		{
			file = FileToAbsolutePath(file ?? "");
			if (file == "") return null;
			if (m_images.TryGetValue(file, out var img)) return img;
			try { img = File.Exists(file) ? Image.FromFile(file) : null; } catch (Exception) { img = null; }
			m_images[file] = img;
			return img;
		}

		private void OnViewPaint(object sender, PaintEventArgs e)
		{
			try
			{
				PlaceObjectWindows();
				var o = ViewOffset;
				e.Graphics.TranslateTransform(o.X, o.Y);
				PaintPage(e.Graphics, true);
			}
			catch (Exception) { }
		}

		/// <summary>
		/// Draws the page in g (page coordinates): its background (colour, gradient, image), the grid
		/// when shown, each shown object in z-order; with editorMarks the selection and the rubber band.
		/// </summary>
		internal void PaintPage(Graphics g, bool editorMarks)
		{
			var page = PageObject;
			if (page == null) return;
			var pr = new Rectangle(0, 0, Math.Max(page.w, 1), Math.Max(page.h, 1));
			var bg = ResolveColor(page.S("BGColor"), System.Drawing.Color.White);
			var bg2 = ResolveColor(page.S("BGColor2"), System.Drawing.Color.Empty);
			if (page.I("GradientStyle") != 0 && !bg2.IsEmpty)
				using (var br = new LinearGradientBrush(pr, bg, bg2, page.I("GradientStyle") == 1 ? LinearGradientMode.Horizontal : LinearGradientMode.Vertical))
					g.FillRectangle(br, pr);
			else using (var br = new SolidBrush(bg)) g.FillRectangle(br, pr);
			var bgImage = CachedImage(page.S("BackgroundFile"));
			if (bgImage != null) using (var tb = new TextureBrush(bgImage)) g.FillRectangle(tb, pr);

			if (editorMarks && m_gridVisible && m_gridW > 1 && m_gridH > 1)
				using (var pen = new Pen(m_gridColor))
				{
					for (int x = m_gridW; x < pr.Width; x += m_gridW) g.DrawLine(pen, x, 0, x, pr.Height - 1);
					for (int y = m_gridH; y < pr.Height; y += m_gridH) g.DrawLine(pen, 0, y, pr.Width - 1, y);
				}

			foreach (var o in DrawOrder())
				if (IsShown(o)) DrawObject(g, o);

			if (!editorMarks) return;
			bool first = true;
			foreach (var o in SelectedObjects)
			{
				if (!IsShown(o)) continue;
				var r = BoxOf(o);
				using (var pen = new Pen(o.IsLock ? System.Drawing.Color.Gray : System.Drawing.Color.RoyalBlue) { DashStyle = DashStyle.Dash })
					g.DrawRectangle(pen, r.X, r.Y, r.Width - 1, r.Height - 1);
				if (!o.IsLock && !o.IsTextFocused())
					for (int hnd = 0; hnd < 8; hnd++)
					{
						if (!HandleAllowed(o, hnd)) continue;
						var hr = HandleRect(r, hnd);
						g.FillRectangle(first ? Brushes.Black : Brushes.White, hr);
						g.DrawRectangle(Pens.Black, hr.X, hr.Y, hr.Width - 1, hr.Height - 1);
					}
				first = false;
			}
			if (m_drag != null && m_drag.Kind == DragKind.Band)
				using (var pen = new Pen(System.Drawing.Color.Black) { DashStyle = DashStyle.Dot })
				{
					var band = m_drag.Band;
					g.DrawRectangle(pen, band.X, band.Y, band.Width, band.Height);
				}
		}

		/// <summary>One object in its box (clipped to it): a plug-in through its OBJ's Draw, the engine's types plainly.</summary>
		private void DrawObject(Graphics g, CLMObject o)
		{
			var r = BoxOf(o);
			var state = g.Save();
			try
			{
				g.SetClip(r, CombineMode.Intersect);
				if (o.ManagedObject != null) o.CallManaged("Draw", g, r.X, r.Y, r.Width, r.Height);
				else o.DrawContent(g, r);
			}
			catch (Exception)
			{
				g.DrawRectangle(Pens.Red, r.X, r.Y, r.Width - 1, r.Height - 1);
				g.DrawLine(Pens.Red, r.Left, r.Top, r.Right - 1, r.Bottom - 1);
			}
			finally { g.Restore(state); }
		}

		/// <summary>The page drawn as the browser shows it (no grid, no selection), page size.</summary>
		internal Bitmap RenderPageBitmap()
		{
			var page = PageObject;
			var bmp = new Bitmap(Math.Max(page?.w ?? 1, 1), Math.Max(page?.h ?? 1, 1));
			using (var g = Graphics.FromImage(bmp)) PaintPage(g, false);
			return bmp;
		}

		private static readonly bool s_mono = Type.GetType("Mono.Runtime") != null;

		/// <summary>False under a 64-bit Mono, where a bitmap handle (a GDI+ pointer) never fits the callers' 32-bit integers.</summary>
		internal static bool HandlesFit => !(s_mono && IntPtr.Size == 8);
		[DllImport("gdi32.dll")] private static extern bool DeleteObject(IntPtr hObject);
		[DllImport("gdiplus.dll")] private static extern int GdipDisposeImage(IntPtr image);

		/// <summary>Frees a bitmap handle ToHBitmap gave (under Mono it is a GDI+ bitmap).</summary>
		internal static void FreeHBitmap(IntPtr h)
		{
			if (h == IntPtr.Zero) return;
			try { if (s_mono) GdipDisposeImage(h); else DeleteObject(h); } catch (Exception) { }
		}

		/// <summary>
		/// A bitmap handle (HBITMAP) of bmp as the callers' 32-bit integers hold it, kept in kept (the
		/// one kept before is freed); 0 when the handle does not fit in 32 bits (64-bit Mono).
		/// </summary>
		internal static int ToHBitmap(Bitmap bmp, ref IntPtr kept)
		{
			IntPtr h;
			try { h = bmp.GetHbitmap(); } catch (Exception) { return 0; }
			long v = h.ToInt64();
			if (v <= 0 || v > int.MaxValue) { FreeHBitmap(h); return 0; }
			FreeHBitmap(kept);
			kept = h;
			return (int)v;
		}
		#endregion

		#region mouse
		private enum DragKind { Move, Resize, Band }

		private sealed class DragState
		{
			internal DragKind Kind;
			internal Point Start, Current;
			internal bool Changed, Additive;
			internal CLMObject Target;
			internal int Handle;
			internal Rectangle StartBox;
			internal int StartX, StartY, StartW, StartH;
			internal List<KeyValuePair<CLMObject, Point>> Moved;
			internal List<string> SelectOnUp;
			internal Rectangle Band => Rectangle.FromLTRB(Math.Min(Start.X, Current.X), Math.Min(Start.Y, Current.Y), Math.Max(Start.X, Current.X), Math.Max(Start.Y, Current.Y));
		}

		private DragState m_drag;
		private const int HandleSize = 7;

		private static Rectangle HandleRect(Rectangle r, int hnd)
		{
			int[] xs = { r.Left, r.Left + r.Width / 2, r.Right - 1, r.Right - 1, r.Right - 1, r.Left + r.Width / 2, r.Left, r.Left };
			int[] ys = { r.Top, r.Top, r.Top, r.Top + r.Height / 2, r.Bottom - 1, r.Bottom - 1, r.Bottom - 1, r.Top + r.Height / 2 };
			return new Rectangle(xs[hnd] - HandleSize / 2, ys[hnd] - HandleSize / 2, HandleSize, HandleSize);
		}

		// Handles 0 top-left, 1 top, 2 top-right, 3 right, 4 bottom-right, 5 bottom, 6 bottom-left, 7 left.
		private static bool HandleMovesLeft(int h) => h == 0 || h == 6 || h == 7;
		private static bool HandleMovesRight(int h) => h == 2 || h == 3 || h == 4;
		private static bool HandleMovesTop(int h) => h == 0 || h == 1 || h == 2;
		private static bool HandleMovesBottom(int h) => h == 4 || h == 5 || h == 6;

		/// <summary>How the OBJ lets the editor handle it (GetAnchorFlags): move, keep proportions, the four sides.</summary>
		private static bool[] Anchors(CLMObject o)
		{
			object[] a = { true, false, true, true, true, true };
			if (o.ManagedObject != null)
				try { o.CallManaged("GetAnchorFlags", a); } catch (Exception) { }
			return a.Select(Convert.ToBoolean).ToArray();
		}

		private static bool HandleAllowed(CLMObject o, int h)
		{
			var a = Anchors(o);
			bool horiz = HandleMovesLeft(h) || HandleMovesRight(h), vert = HandleMovesTop(h) || HandleMovesBottom(h);
			if (horiz && (o.IsWidthResizable == 0 || !(HandleMovesLeft(h) ? a[2] : a[4]))) return false;
			if (vert && (o.IsHeightResizable == 0 || !(HandleMovesTop(h) ? a[3] : a[5]))) return false;
			return true;
		}

		private static bool CanMove(CLMObject o) => !o.IsLock && o.floating == 0 && Anchors(o)[0];

		/// <summary>The topmost shown object under p (page coordinates) that the mouse can take, or null for the page.</summary>
		internal CLMObject HitTest(Point p)
		{
			var order = DrawOrder();
			for (int i = order.Count - 1; i >= 0; i--)
			{
				var o = order[i];
				if (o.isGroup || o.IsLock || !IsShown(o)) continue;
				if (BoxOf(o).Contains(p)) return o;
			}
			return null;
		}

		/// <summary>What a click on o selects: the members of its group when the group is closed, else o.</summary>
		private List<string> ClickTargets(CLMObject o)
		{
			var g = string.IsNullOrEmpty(o.groupName) ? null : FindObject(o.groupName);
			if (g == null || g.IsGroupOpen) return new List<string> { o.objectname };
			return Objects.Where(m => string.Equals(m.groupName, g.objectname, StringComparison.OrdinalIgnoreCase) && !m.IsLock)
				.Select(m => m.objectname).ToList();
		}

		/// <summary>
		/// Selects the objects named, telling the OBJs and the program. The page can be selected (the
		/// program shows its properties so); the editing commands leave it out (SelectedObjects).
		/// </summary>
		internal void ApplySelection(IEnumerable<string> names)
		{
			var now = new List<string>();
			foreach (var n in names ?? new string[0])
			{
				var o = FindObject(n);
				if (o != null && !now.Contains(o.objectname, StringComparer.OrdinalIgnoreCase)) now.Add(o.objectname);
			}
			var before = m_selection.ToList();
			foreach (var n in before)
				if (!now.Contains(n, StringComparer.OrdinalIgnoreCase))
				{
					var o = FindObject(n);
					o?.EndEdit();
					o?.CallManaged("UnSelected");
				}
			m_selection.Clear();
			m_selection.AddRange(now);
			foreach (var n in now)
				if (!before.Contains(n, StringComparer.OrdinalIgnoreCase)) FindObject(n)?.CallManaged("Selected");
			InvalidateWindow();
			RaiseEventSelectionChanged();
		}

		private static Keys Modifiers => Control.ModifierKeys;

		private void OnViewMouseDown(object sender, MouseEventArgs e)
		{
			var p = ViewToPage(e.Location);
			if (e.Button == MouseButtons.Left) MouseDownAt(p, Modifiers);
			if (m_view != null && !m_view.Focused && !Objects.Any(o => o.IsTextFocused())) m_view.Focus();
			else if (e.Button == MouseButtons.Right && Mode != LMMODE.M_PREVIEW)
			{
				var o = HitTest(p);
				if (o != null && !IsSelectedName(o.objectname)) ApplySelection(ClickTargets(o));
			}
		}

		/// <summary>The left button goes down at p (page coordinates) with the modifier keys given.</summary>
		internal void MouseDownAt(Point p, Keys modifiers)
		{
			m_drag = null;
			if (Mode == LMMODE.M_PREVIEW) return;
			foreach (var t in Objects.Where(t => t.IsTextFocused() && !BoxOf(t).Contains(p)).ToList()) t.EndEdit();
			bool add = (modifiers & (Keys.Control | Keys.Shift)) != 0;
			if (!add)
				foreach (var s in SelectedObjects.ToList())
					for (int h = 0; h < 8 && !s.IsLock && IsShown(s) && !s.IsTextFocused(); h++)
						if (HandleAllowed(s, h) && Rectangle.Inflate(HandleRect(BoxOf(s), h), 2, 2).Contains(p))
						{
							m_drag = new DragState { Kind = DragKind.Resize, Start = p, Current = p, Target = s, Handle = h, StartBox = BoxOf(s), StartX = s.x, StartY = s.y, StartW = s.w, StartH = s.h };
							return;
						}
			var hit = HitTest(p);
			if (hit == null)
			{
				if (!add && m_selection.Count > 0) ApplySelection(new string[0]);
				m_drag = new DragState { Kind = DragKind.Band, Start = p, Current = p, Additive = add };
				return;
			}
			if (hit.IsTextFocused()) return;
			var targets = ClickTargets(hit);
			List<string> selectOnUp = null;
			if (add)
			{
				if (IsSelectedName(hit.objectname)) { ApplySelection(m_selection.Where(n => !targets.Contains(n, StringComparer.OrdinalIgnoreCase)).ToList()); return; }
				ApplySelection(m_selection.Concat(targets).ToList());
			}
			else if (!IsSelectedName(hit.objectname)) ApplySelection(targets);
			else if (m_selection.Count > targets.Count) selectOnUp = targets;
			// Objects inside a moved parent move with it: only the outermost selected ones are moved.
			var movers = SelectedObjects.Where(CanMove).ToList();
			movers = movers.Where(o => !movers.Any(m => !ReferenceEquals(m, o) && IsAncestor(m, o))).ToList();
			m_drag = new DragState
			{
				Kind = DragKind.Move, Start = p, Current = p, Target = hit, StartBox = BoxOf(hit), SelectOnUp = selectOnUp,
				Moved = movers.Select(o => new KeyValuePair<CLMObject, Point>(o, new Point(o.x, o.y))).ToList(),
			};
		}

		private static bool IsAncestor(CLMObject a, CLMObject o)
		{
			for (var p = o.GetParentObject(); p != null && !p.IsRoot; p = p.GetParentObject())
				if (ReferenceEquals(p, a)) return true;
			return false;
		}

		private int Snap(int v, int step) => m_gridActive && step > 1 ? (int)Math.Round(v / (double)step) * step : v;

		private void OnViewMouseMove(object sender, MouseEventArgs e)
		{
			var p = ViewToPage(e.Location);
			if (m_drag != null && (Control.MouseButtons & MouseButtons.Left) == 0 && e.Button != MouseButtons.Left) MouseUpAt(p);
			MouseMoveAt(p);
			if (m_drag == null && m_view != null) m_view.Cursor = CursorAt(p);
		}

		private Cursor CursorAt(Point p)
		{
			if (Mode == LMMODE.M_PREVIEW) return Cursors.Default;
			foreach (var s in SelectedObjects)
				for (int h = 0; h < 8 && !s.IsLock && IsShown(s) && !s.IsTextFocused(); h++)
					if (HandleAllowed(s, h) && Rectangle.Inflate(HandleRect(BoxOf(s), h), 2, 2).Contains(p))
						return h == 0 || h == 4 ? Cursors.SizeNWSE : h == 2 || h == 6 ? Cursors.SizeNESW : h == 1 || h == 5 ? Cursors.SizeNS : Cursors.SizeWE;
			var o = HitTest(p);
			return o != null && o.IsSelected && CanMove(o) && !o.IsTextFocused() ? Cursors.SizeAll : Cursors.Default;
		}

		/// <summary>The mouse moves to p (page coordinates): a drag moves, resizes or stretches the band; the program hears of it.</summary>
		internal void MouseMoveAt(Point p)
		{
			var d = m_drag;
			if (d != null)
			{
				d.Current = p;
				int dx = p.X - d.Start.X, dy = p.Y - d.Start.Y;
				if (d.Kind == DragKind.Move && d.Moved.Count > 0 && (d.Changed || Math.Abs(dx) + Math.Abs(dy) >= 3))
				{
					// The grid snaps the object under the mouse; the others keep their distance to it.
					dx = Snap(d.StartBox.X + dx, m_gridW) - d.StartBox.X;
					dy = Snap(d.StartBox.Y + dy, m_gridH) - d.StartBox.Y;
					if (!d.Changed) { PushUndo(); d.Changed = true; d.SelectOnUp = null; }
					foreach (var kv in d.Moved) { kv.Key.x = kv.Value.X + dx; kv.Key.y = kv.Value.Y + dy; }
					InvalidateWindow();
				}
				else if (d.Kind == DragKind.Resize && (dx != 0 || dy != 0 || d.Changed)) ResizeTo(d, dx, dy);
				else if (d.Kind == DragKind.Band) InvalidateWindow();
			}
			RaiseMouseMoved(p, d != null && d.Changed ? 1 : 0, d?.Target);
		}

		private void ResizeTo(DragState d, int dx, int dy)
		{
			var r0 = d.StartBox;
			int l = r0.Left, t = r0.Top, r = r0.Right, b = r0.Bottom, h = d.Handle;
			if (HandleMovesLeft(h)) l = Snap(l + dx, m_gridW);
			if (HandleMovesRight(h)) r = Snap(r + dx, m_gridW);
			if (HandleMovesTop(h)) t = Snap(t + dy, m_gridH);
			if (HandleMovesBottom(h)) b = Snap(b + dy, m_gridH);
			if (r - l < 1) { if (HandleMovesLeft(h)) l = r - 1; else r = l + 1; }
			if (b - t < 1) { if (HandleMovesTop(h)) t = b - 1; else b = t + 1; }
			if (Anchors(d.Target)[1] && r0.Width > 0 && r0.Height > 0 && (HandleMovesLeft(h) || HandleMovesRight(h)))
			{
				int nh = Math.Max(1, (int)Math.Round((r - l) * (double)r0.Height / r0.Width));
				if (HandleMovesTop(h)) t = b - nh; else b = t + nh;
			}
			object[] box = { d.StartX + (l - r0.Left), d.StartY + (t - r0.Top), r - l, b - t };
			if (!d.Changed) { PushUndo(); d.Changed = true; }
			try { d.Target.CallManaged("SizeChange", box); } catch (Exception) { }
			var o = d.Target;
			o.x = Convert.ToInt32(box[0]); o.y = Convert.ToInt32(box[1]); o.w = Math.Max(1, Convert.ToInt32(box[2])); o.h = Math.Max(1, Convert.ToInt32(box[3]));
			InvalidateWindow();
		}

		private const int WM_MOVE = 3, WM_SIZE = 5;

		private void OnViewMouseUp(object sender, MouseEventArgs e)
		{
			if (e.Button == MouseButtons.Left) MouseUpAt(ViewToPage(e.Location));
		}

		/// <summary>The left button comes up at p: ends the move (EventObjectMoved), the resize (EventObjectModified) or the band selection.</summary>
		internal void MouseUpAt(Point p)
		{
			var d = m_drag;
			m_drag = null;
			if (d == null) return;
			d.Current = p;
			if (d.Kind == DragKind.Move && d.Changed)
			{
				foreach (var kv in d.Moved) NotifyManaged(kv.Key, WM_MOVE);
				SetModified();
				RaiseEventObjectMoved(false);
			}
			else if (d.Kind == DragKind.Move && d.SelectOnUp != null) ApplySelection(d.SelectOnUp);
			else if (d.Kind == DragKind.Resize && d.Changed)
			{
				d.Target.RefreshThumnail();
				NotifyManaged(d.Target, WM_SIZE);
				ReflectSizeChange(d.Target.objectname);
			}
			else if (d.Kind == DragKind.Band)
			{
				var band = d.Band;
				var inside = DrawOrder().Where(o => !o.isGroup && !o.IsLock && IsShown(o) && band.Width > 2 && band.Height > 2 && band.Contains(BoxOf(o)))
					.Select(o => o.objectname).ToList();
				if (inside.Count > 0 || d.Additive) ApplySelection(d.Additive ? m_selection.Concat(inside).ToList() : inside);
				InvalidateWindow();
			}
		}

		/// <summary>Tells the plug-in that the engine moved (WM_MOVE) or sized (WM_SIZE) its object.</summary>
		private static void NotifyManaged(CLMObject o, int msg)
		{
			try { o.CallManaged("WindowsMessage", msg, 0, 0, 0); } catch (Exception) { }
		}

		/// <summary>
		/// EventMouseMoved: screen position, page position, 1 while dragging, and the position and size
		/// of the object being dragged or the single selected one.
		/// </summary>
		private void RaiseMouseMoved(Point page, int dodrag, CLMObject target)
		{
			if (!Raising) return;
			var o = target ?? (m_selection.Count == 1 ? FindObject(m_selection[0]) : null);
			var scr = m_view != null ? m_view.PointToScreen(PageToView(new Rectangle(page, Size.Empty)).Location) : page;
			m_sink.EventMouseMoved(scr.X, scr.Y, page.X, page.Y, dodrag, o?.x ?? 0, o?.y ?? 0, o?.w ?? 0, o?.h ?? 0);
		}

		/// <summary>A point given in screen coordinates, on the page; unchanged when there is no view.</summary>
		internal Point ScreenToPage(int x, int y) => m_view != null ? ViewToPage(m_view.PointToClient(new Point(x, y))) : new Point(x, y);

		private void OnViewMouseDoubleClick(object sender, MouseEventArgs e)
		{
			if (e.Button == MouseButtons.Left) DoubleClickAt(ViewToPage(e.Location), Modifiers);
		}

		/// <summary>
		/// A double click at p: in editing, the object under it is selected and opens its own editing
		/// (a text's editor, the OBJ's DoubleClick); EventDoubleClick gives the screen position and
		/// state 1 when the link under the point is to be followed (preview, or Ctrl held), else 0.
		/// </summary>
		internal void DoubleClickAt(Point p, Keys modifiers)
		{
			m_drag = null;
			int state = Mode == LMMODE.M_PREVIEW || (modifiers & Keys.Control) != 0 ? 1 : 0;
			var o = HitTest(p);
			if (state == 0 && o != null)
			{
				if (!IsSelectedName(o.objectname) || m_selection.Count != 1) ApplySelection(new[] { o.objectname });
				if (!o.EditContent() && o.ManagedObject != null)
				{
					try { o.CallManaged("DoubleClick", p.X - o.XRelativeToPage, p.Y - o.YRelativeToPage); } catch (Exception) { }
				}
			}
			if (!Raising) return;
			var scr = m_view != null ? m_view.PointToScreen(PageToView(new Rectangle(p, Size.Empty)).Location) : p;
			m_sink.EventDoubleClick(scr.X, scr.Y, state);
		}
		#endregion

		#region keyboard
		private void OnViewPreviewKeyDown(object sender, PreviewKeyDownEventArgs e)
		{
			if (e.KeyCode == Keys.Left || e.KeyCode == Keys.Right || e.KeyCode == Keys.Up || e.KeyCode == Keys.Down) e.IsInputKey = true;
		}

		private void OnViewKeyDown(object sender, KeyEventArgs e)
		{
			if (KeyDownOnPage(e.KeyData)) e.Handled = true;
		}

		/// <summary>
		/// A key on the page: arrows move the selection (Shift: a grid cell), Delete deletes it,
		/// Escape ends a drag. With a single text selected the program leaves the editing shortcuts
		/// (Ctrl+C, X, V, A, Z) to the engine. True when the key was used.
		/// </summary>
		internal bool KeyDownOnPage(Keys keyData)
		{
			if (Mode == LMMODE.M_PREVIEW) return false;
			Keys key = keyData & Keys.KeyCode;
			bool shift = (keyData & Keys.Shift) != 0, ctrl = (keyData & Keys.Control) != 0;
			int sx = shift ? Math.Max(m_gridW, 1) : 1, sy = shift ? Math.Max(m_gridH, 1) : 1;
			switch (key)
			{
				case Keys.Left: return MoveSelectionBy(-sx, 0);
				case Keys.Right: return MoveSelectionBy(sx, 0);
				case Keys.Up: return MoveSelectionBy(0, -sy);
				case Keys.Down: return MoveSelectionBy(0, sy);
				case Keys.Delete:
					if (!SelectedObjects.Any()) return false;
					DeleteSelectObjets();
					RaiseEventObjectMoved(true);
					return true;
				case Keys.Escape:
					if (m_drag == null) return false;
					CancelDrag();
					return true;
			}
			var single = m_selection.Count == 1 ? FindObject(m_selection[0]) : null;
			if (!ctrl || single == null || !single.NeedTextToolbar) return false;
			switch (key)
			{
				case Keys.C: CopyClick(); return true;
				case Keys.X: CutClick(); RaiseEventObjectMoved(true); return true;
				case Keys.V: PasteClick(); RaiseEventObjectMoved(true); return true;
				case Keys.A: SelectAllClick(); return true;
				case Keys.Z: UndoClick(); return true;
			}
			return false;
		}

		/// <summary>Escape: ends the text being edited and puts back what the current drag changed.</summary>
		internal void CancelEditing()
		{
			foreach (var o in Objects.ToList()) o.EndEdit();
			CancelDrag();
		}

		/// <summary>Puts back what the current drag changed.</summary>
		private void CancelDrag()
		{
			var d = m_drag;
			m_drag = null;
			if (d == null || !d.Changed) { InvalidateWindow(); return; }
			if (d.Kind == DragKind.Move) foreach (var kv in d.Moved) { kv.Key.x = kv.Value.X; kv.Key.y = kv.Value.Y; }
			if (d.Kind == DragKind.Resize) { d.Target.x = d.StartX; d.Target.y = d.StartY; d.Target.w = d.StartW; d.Target.h = d.StartH; }
			if (m_undo.Count > 0) m_undo.Pop();
			InvalidateWindow();
		}

		/// <summary>Moves the selected objects that can move by (dx, dy), one undo step; EventObjectMoved.</summary>
		internal bool MoveSelectionBy(int dx, int dy)
		{
			var movers = SelectedObjects.Where(o => CanMove(o) && !o.IsTextFocused()).ToList();
			movers = movers.Where(o => !movers.Any(m => !ReferenceEquals(m, o) && IsAncestor(m, o))).ToList();
			if (movers.Count == 0) return false;
			PushUndo();
			foreach (var o in movers) { o.x += dx; o.y += dy; NotifyManaged(o, WM_MOVE); }
			SetModified();
			InvalidateWindow();
			RaiseEventObjectMoved(false);
			return true;
		}
		#endregion

		#region text objects
		internal void RaiseEventTextToolBarMustRefresh(string id) { if (Raising) m_sink.EventTextToolBarMustRefresh(id ?? ""); }
		#endregion

		#region files dropped and pasted
		private Point? m_dropPoint;

		/// <summary>
		/// A file dropped on the page: a text file becomes a text object at the drop point. 1 when the
		/// engine took it, 0 when the program must (images, sounds, videos, projects...).
		/// </summary>
		internal int DropFileOnPage(string filename)
		{
			string ext = Path.GetExtension(filename ?? "").ToLowerInvariant();
			if (ext != ".txt" || !File.Exists(filename)) return 0;
			string text;
			try { text = File.ReadAllText(filename); } catch (Exception) { return 0; }
			AddTextObject(text, m_dropPoint);
			return 1;
		}

		/// <summary>
		/// Pastes what another program put on the clipboard: 0 when it holds the engine's own objects
		/// (format, for PasteClick) or nothing usable; a picture is written to a temporary PNG file
		/// whose name goes to filename (the program makes the image object); a text becomes a text
		/// object. 1 when something was taken.
		/// </summary>
		internal int PasteFromClipboard(string format, ref string filename)
		{
			IDataObject data;
			try { data = Clipboard.GetDataObject(); } catch (Exception) { return 0; }
			if (data == null || (!string.IsNullOrEmpty(format) && data.GetDataPresent(format))) return 0;
			Image img = null;
			try { img = Clipboard.ContainsImage() ? Clipboard.GetImage() : null; } catch (Exception) { }
			if (img != null)
			{
				string dir = Path.Combine(Path.GetTempPath(), "LMHypPaste");
				Directory.CreateDirectory(dir);
				int n = 1;
				while (File.Exists(Path.Combine(dir, "Pasted" + n + ".png"))) n++;
				filename = Path.Combine(dir, "Pasted" + n + ".png");
				img.Save(filename, ImageFormat.Png);
				return 1;
			}
			string text = data.GetData(DataFormats.UnicodeText) as string ?? data.GetData(DataFormats.Text) as string;
			if (string.IsNullOrEmpty(text)) return 0;
			AddTextObject(text, null);
			return 1;
		}

		/// <summary>A new text object holding text, at point (page coordinates) or the default place, sized to the text.</summary>
		private void AddTextObject(string text, Point? at)
		{
			string name = AddObjectNoDlgDim0("LMTXT");
			var o = FindObject(name);
			o.SetProp("Text", (text ?? "").Replace("\r\n", "\n"));
			using (var bmp = new Bitmap(1, 1))
			using (var g = Graphics.FromImage(bmp))
			using (var f = new Font("Arial", 10f))
			{
				var size = g.MeasureString(text ?? "", f, 400);
				o.w = Math.Max(50, (int)size.Width + 8);
				o.h = Math.Max(20, (int)size.Height + 6);
			}
			if (at.HasValue) { o.x = at.Value.X; o.y = at.Value.Y; }
			ReflectSizeChange(name);
		}
		#endregion
	}
}
