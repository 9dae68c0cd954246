// Stand-in for LMHypKernelWrp9 (interop of the native editing engine, outside code not available
// here): the kernel's editing commands - creating and deleting objects, clipboard, z-order,
// alignment, lock/visibility, layout refresh, links - and its undo stack of page snapshots (each
// object's fields, links and plug-in state through its OBJ's Save/Load, the palette, the script).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;

namespace LMHypKernelWrp9
{
	public partial class CLMKernel
	{
		#region creating and deleting objects
		/// <summary>A free object name for a type: "LMIMG" gives "Img1", "Img2"...</summary>
		internal string NewObjectName(string typeName)
		{
			string b = typeName ?? "Obj";
			if (b.EndsWith(".DLL", StringComparison.OrdinalIgnoreCase)) b = b.Substring(0, b.Length - 4);
			if (b.Length > 2 && b.StartsWith("LM", StringComparison.OrdinalIgnoreCase)) b = b.Substring(2);
			b = b.Length == 0 ? "Obj" : char.ToUpperInvariant(b[0]) + b.Substring(1).ToLowerInvariant();
			int n = 1;
			while (FindObject(b + n.ToString(CultureInfo.InvariantCulture)) != null) n++;
			return b + n.ToString(CultureInfo.InvariantCulture);
		}

		/// <summary>
		/// Creates an object of the type (no dialog, default size) on the page: the engine's own types
		/// (LMTXT, LMGRP...) or a plug-in type, whose OBJ class is created and initialised with the
		/// object, gives its default size (GetDefaultWH, from 0 x 0; a full-width object without a
		/// width takes its parent's) and is activated. Places it (a header or footer docked), selects
		/// it and returns its name.
		/// </summary>
		public string AddObjectNoDlgDim0(string typeName)
		{
			string dll = (typeName ?? "").ToUpperInvariant();
			if (!dll.EndsWith(".DLL", StringComparison.Ordinal)) dll += ".DLL";
			PushUndo();
			var obj = CreateWrapper(dll);
			obj.m_kernel = this;
			obj.dllname = dll;
			obj.objectname = NewObjectName(typeName);
			obj.ParentName = GetPageObjectName();
			obj.Info = typeName;
			int x = 0, y = 0, w = 0, h = 0;
			if (dll == "LMTXT.DLL") { w = 200; h = 40; }
			Objects.Add(obj);

			obj.ManagedObject = CreateManagedObject(typeName);
			if (obj.ManagedObject != null)
			{
				obj.CallManaged("Init", obj);
				obj.GetDefaultWH(ref w, ref h);
			}
			var parent = obj.GetParentObject() ?? PageObject;
			if (w <= 0 && obj.IsFullWidth != 0) w = parent.w - parent.padding_left - parent.padding_right - obj.margin_left - obj.margin_right;
			GetDefaultPosition(ref x, ref y, ref w, ref h);
			obj.x = x; obj.y = y; obj.w = w; obj.h = h;
			if (obj.HeaderFooter != 0) PlaceFloatingBoxs();
			SetModified();
			ApplySelection(new[] { obj.objectname });
			ActivateObjects(new[] { obj });
			return obj.objectname;
		}

		/// <summary>Creates an object of the type (the engine's dialog-less creation is used); a group takes the objects selected before.</summary>
		public void AddObject(string typeName)
		{
			var sel = SelectedObjects.Where(o => !o.isGroup).ToList();
			var obj = FindObject(AddObjectNoDlgDim0(typeName));
			if (obj.isGroup) foreach (var o in sel) obj.GroupAddObject(o.objectname);
		}

		/// <summary>
		/// Default place of a new object of size w x h (100 x 100 when not given): near the top-left of
		/// the page, 20 pixels further down and right for each object already sitting there.
		/// </summary>
		public void GetDefaultPosition(ref int x, ref int y, ref int w, ref int h)
		{
			if (w <= 0) w = 100;
			if (h <= 0) h = 100;
			int n = 0;
			while (n < 50 && Objects.Any(o => !o.IsRoot && o.XRelativeToPage == 10 + 20 * n && o.YRelativeToPage == 10 + 20 * n)) n++;
			x = 10 + 20 * n; y = 10 + 20 * n;
		}

		internal void RemoveObject(CLMObject o)
		{
			if (o == null || o.IsRoot) return;
			o.EndEdit();
			if (o.IsSelected) o.CallManaged("UnSelected");
			o.RefreshThumnail();
			foreach (var child in ChildrenOf(o.objectname)) RemoveObject(child);
			foreach (var member in Objects.Where(m => string.Equals(m.groupName, o.objectname, StringComparison.OrdinalIgnoreCase)).ToList()) member.groupName = "";
			Objects.Remove(o);
			m_selection.RemoveAll(n => string.Equals(n, o.objectname, StringComparison.OrdinalIgnoreCase));
			(o.ManagedObject as IDisposable)?.Dispose();
		}

		public void DeleteSelectObjets()
		{
			if (!SelectedObjects.Any()) return;
			foreach (var o in SelectedObjects.ToList()) o.EndEdit();
			PushUndo();
			foreach (var o in SelectedObjects.ToList()) RemoveObject(o);
			SetModified();
			InvalidateWindow();
			RaiseEventSelectionChanged();
		}

		public void DeleteOneSelectObjets(string name)
		{
			var o = FindObject(name);
			if (o == null || o.IsRoot) return;
			PushUndo();
			RemoveObject(o);
			SetModified();
			InvalidateWindow();
			RaiseEventSelectionChanged();
		}

		public void SetEditVisibleStateToObject(string name, int visible)
		{
			var o = FindObject(name);
			if (o == null) return;
			o.IsEditVisible = visible != 0;
			InvalidateWindow();
		}

		public void SetLockStateToObject(string name, int lockState)
		{
			var o = FindObject(name);
			if (o == null) return;
			o.IsLock = lockState != 0;
		}

		/// <summary>Hides (initially invisible) the objects named.</summary>
		public void HideVisibleStateToObjects(string[] names)
		{
			foreach (var n in names ?? new string[0])
			{
				var o = FindObject(n);
				if (o != null) o.IsInitialyVisible = false;
			}
		}

		/// <summary>An object was renamed (old name, new name): tells the others and raises EventObjectNameChanged.</summary>
		public void NotifyObjectNameChanged(string oldname, string newname)
		{
			var o = FindObject(newname) ?? FindObject(oldname);
			if (o != null)
			{
				o.objectname = newname;
				o.ObjectNameChanged(oldname, newname);
			}
			for (int i = 0; i < m_selection.Count; i++)
				if (string.Equals(m_selection[i], oldname, StringComparison.OrdinalIgnoreCase)) m_selection[i] = newname;
			if (Raising) m_sink.EventObjectNameChanged(oldname, newname);
		}
		#endregion

		#region clipboard
		/// <summary>
		/// The objects last copied, in any document of the program: each with its fields, links and a
		/// frozen copy of its plug-in OBJ. The system clipboard holds a mark in CLIPBOARD_FORMAT_ID.
		/// </summary>
		private static List<ObjectState> s_clipboard = new List<ObjectState>();
		private static int s_clipSerial;

		/// <summary>Copies the selected objects with the objects inside them.</summary>
		public void CopyClick()
		{
			var sel = SelectedObjects.ToList();
			if (sel.Count == 0) return;
			var copied = Objects.Where(o => !o.IsRoot && sel.Any(p => ReferenceEquals(p, o) || IsAncestor(p, o))).ToList();
			var data = CLMObject.SaveManagedStates(copied);
			s_clipboard = copied.Select(o => ObjectState.Of(o, data)).ToList();
			foreach (var st in s_clipboard) st.Freeze(this);
			if (m_view == null) return;
			try
			{
				var d = new DataObject();
				d.SetData(ClipboardFormatId, "LMHyp:" + (++s_clipSerial).ToString(CultureInfo.InvariantCulture));
				Clipboard.SetDataObject(d, false);
			}
			catch (Exception) { }
		}

		public void CutClick()
		{
			CopyClick();
			DeleteSelectObjets();
		}

		/// <summary>
		/// Pastes the copied objects 10 pixels down and right, under new names (inside the same
		/// parents when the page has them); each plug-in object gets its own OBJ, assigned from the
		/// copy through its CopyFrom as the engine does. The pasted objects are selected.
		/// </summary>
		public void PasteClick()
		{
			if (s_clipboard.Count == 0) return;
			PushUndo();
			var names = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
			var pasted = new List<CLMObject>();
			foreach (var st in s_clipboard)
			{
				var o = st.Create(this);
				names[st.Props.TryGetValue("objectname", out var n) ? Convert.ToString(n, CultureInfo.InvariantCulture) : ""] = o.objectname = NewObjectName(o.TypeName);
				Objects.Add(o);
				pasted.Add(o);
			}
			var top = new List<string>();
			foreach (var o in pasted)
			{
				if (names.TryGetValue(o.ParentName, out var p)) o.ParentName = p;
				else
				{
					if (FindObject(o.ParentName) == null) o.ParentName = GetPageObjectName();
					o.x += 10; o.y += 10;
					top.Add(o.objectname);
				}
				o.groupName = names.TryGetValue(o.groupName, out var g) ? g : FindObject(o.groupName) != null ? o.groupName : "";
				AssignPasted(o);
			}
			ActivateObjects(pasted);
			SetModified();
			ApplySelection(top);
		}

		/// <summary>The pasted object's OBJ takes the copy's state (CopyFrom).</summary>
		private static void AssignPasted(CLMObject o)
		{
			var src = o.PasteSource;
			o.PasteSource = null;
			if (o.ManagedObject != null && src != null)
				try { o.CallManaged("CopyFrom", src); } catch (Exception) { }
		}
		#endregion

		#region z-order and arrangement
		public void BringToFrontClick()
		{
			var sel = SelectedObjects.ToList();
			foreach (var o in sel) { Objects.Remove(o); Objects.Add(o); }
			if (sel.Count > 0) { SetModified(); RaiseEventObjectMoved(true); }
		}

		public void SendToBackClick()
		{
			var sel = SelectedObjects.ToList();
			for (int i = sel.Count - 1; i >= 0; i--) { Objects.Remove(sel[i]); Objects.Insert(1, sel[i]); }
			if (sel.Count > 0) { SetModified(); RaiseEventObjectMoved(true); }
		}

		/// <summary>
		/// Moves the object one place up among its parent's objects (before its previous sibling, as
		/// the object tree lists them), with the objects inside it.
		/// </summary>
		public void ZorderUP(string name)
		{
			var o = FindObject(name);
			if (o == null || o.IsRoot) return;
			var prev = Siblings(o).LastOrDefault(s => Objects.IndexOf(s) < Objects.IndexOf(o));
			if (prev == null) return;
			MoveBlock(o, Objects.IndexOf(prev));
		}

		/// <summary>Moves the object one place down among its parent's objects (after its next sibling), with the objects inside it.</summary>
		public void ZorderDOWN(string name)
		{
			var o = FindObject(name);
			if (o == null || o.IsRoot) return;
			var next = Siblings(o).FirstOrDefault(s => Objects.IndexOf(s) > Objects.IndexOf(o));
			if (next == null) return;
			MoveBlock(next, Objects.IndexOf(o));
		}

		private IEnumerable<CLMObject> Siblings(CLMObject o) =>
			Objects.Where(s => !s.IsRoot && s != o && string.Equals(s.ParentName, o.ParentName, StringComparison.OrdinalIgnoreCase));

		/// <summary>Moves an object and the objects inside it to the place at index.</summary>
		private void MoveBlock(CLMObject o, int index)
		{
			var block = Objects.Where(x => x == o || IsAncestor(o, x)).ToList();
			foreach (var x in block) Objects.Remove(x);
			Objects.InsertRange(Math.Min(index, Objects.Count), block);
			SetModified(); RaiseEventObjectMoved(true);
		}

		private const int VK_LEFT = 0x25, VK_UP = 0x26, VK_RIGHT = 0x27, VK_DOWN = 0x28;

		/// <summary>Aligns the selected objects on the first one's edge (VK_LEFT, VK_UP, VK_RIGHT, VK_DOWN) or centre line (2 vertical line, 1 horizontal line).</summary>
		public void AlignClick(int side)
		{
			var sel = SelectedObjects.ToList();
			if (sel.Count < 2) return;
			PushUndo();
			var r = sel[0];
			foreach (var o in sel.Skip(1))
			{
				if (side == VK_LEFT) o.x = r.x;
				else if (side == VK_RIGHT) o.x = r.x + r.w - o.w;
				else if (side == VK_UP) o.y = r.y;
				else if (side == VK_DOWN) o.y = r.y + r.h - o.h;
				else if (side == 2) o.x = r.x + (r.w - o.w) / 2;
				else if (side == 1) o.y = r.y + (r.h - o.h) / 2;
			}
			SetModified(); RaiseEventObjectMoved(false);
		}

		/// <summary>Centres the selected objects in their parent: 1 vertically, 2 horizontally.</summary>
		public void CenterClick(int direction)
		{
			var sel = SelectedObjects.ToList();
			if (sel.Count == 0) return;
			PushUndo();
			foreach (var o in sel)
			{
				var p = o.GetParentObject() ?? PageObject;
				if (direction == 2) o.x = (p.w - o.w) / 2; else o.y = (p.h - o.h) / 2;
			}
			SetModified(); RaiseEventObjectMoved(false);
		}

		/// <summary>Spaces the selected objects evenly: 1 vertically, 2 horizontally, gap pixels apart.</summary>
		public void SpacingClick(int direction, int gap)
		{
			var sel = SelectedObjects.ToList();
			if (sel.Count < 2) return;
			PushUndo();
			if (direction == 2)
			{
				sel = sel.OrderBy(o => o.x).ToList();
				for (int i = 1; i < sel.Count; i++) sel[i].x = sel[i - 1].x + sel[i - 1].w + gap;
			}
			else
			{
				sel = sel.OrderBy(o => o.y).ToList();
				for (int i = 1; i < sel.Count; i++) sel[i].y = sel[i - 1].y + sel[i - 1].h + gap;
			}
			SetModified(); RaiseEventObjectMoved(false);
		}

		/// <summary>Gives the selected objects the first one's size: 3 width, 4 height, 5 both.</summary>
		public void MakeSameSizeClick(int what)
		{
			var sel = SelectedObjects.ToList();
			if (sel.Count < 2) return;
			PushUndo();
			foreach (var o in sel.Skip(1))
			{
				if (what == 3 || what == 5) o.w = sel[0].w;
				if (what == 4 || what == 5) o.h = sel[0].h;
			}
			SetModified(); RaiseEventObjectMoved(false);
		}

		/// <summary>Grows the selected objects by one pixel towards a side (VK_LEFT, VK_UP, VK_RIGHT, VK_DOWN).</summary>
		public void EnlargeClick(int side)
		{
			var sel = SelectedObjects.ToList();
			if (sel.Count == 0) return;
			PushUndo();
			foreach (var o in sel)
			{
				if (side == VK_LEFT) { o.x -= 1; o.w += 1; }
				else if (side == VK_RIGHT) o.w += 1;
				else if (side == VK_UP) { o.y -= 1; o.h += 1; }
				else if (side == VK_DOWN) o.h += 1;
			}
			SetModified(); RaiseEventObjectMoved(false);
		}

		/// <summary>
		/// The link of the single selected object in the engine's link dialogs: a text's selected text
		/// (LMWebCreatorTxtRes9 ComTxtBranch), another object's link (RalreRel ComBranch).
		/// </summary>
		public void LinkClick()
		{
			if (m_selection.Count != 1) return;
			FindObject(m_selection[0])?.EditLink();
		}

		/// <summary>Opens the page's properties (the program shows its own page tab).</summary>
		public void PageModifyClick() { }

		/// <summary>The parent new objects go into is the page again.</summary>
		public void ResetActiveParent() { m_activeParent = null; }
		private string m_activeParent;
		#endregion

		#region layout and refresh
		/// <summary>An object's fields changed: it regenerates its content (ReGenerate) and is redrawn; the program is told.</summary>
		public void ReflectPropertyChange(string name)
		{
			Regenerate(FindObject(name));
			SetModified();
			InvalidateWindow();
			RaiseEventObjectModified();
		}

		/// <summary>An object's size changed: place the objects again, it regenerates its content at its size, redraw.</summary>
		public void ReflectSizeChange(string name)
		{
			PlaceFloatingBoxs();
			Regenerate(FindObject(name));
			SetModified();
			InvalidateWindow();
			RaiseEventObjectModified();
		}

		/// <summary>The objects regenerating now: a plug-in that reports a change from its ReGenerate is not regenerated again.</summary>
		private readonly HashSet<CLMObject> m_regenerating = new HashSet<CLMObject>();

		/// <summary>An object's ReGenerate (the page's own content only: its objects are not regenerated with it).</summary>
		private void Regenerate(CLMObject o)
		{
			if (o == null) return;
			if (!m_regenerating.Add(o)) { o.RefreshThumnail(); return; }
			try
			{
				if (o.IsRoot) RegeneratePageBackground(false);
				else o.ReGenerate();
			}
			catch (System.Reflection.TargetInvocationException) { }
			finally { m_regenerating.Remove(o); o.RefreshThumnail(); }
		}

		/// <summary>
		/// Docks the header (HeaderFooter 1) at the top of its container and the footer (2) at its
		/// foot, both its whole width; then places the floating objects (floating left 1 / right 2) one
		/// after the other inside the padding, below the header unless the header overlaps the content
		/// (its OBJ's m_Overlap), as the HTML layout will show them.
		/// </summary>
		public void PlaceFloatingBoxs()
		{
			// TODO behaviour: clear, auto height as the export's CSS lays them out.
			foreach (var parent in Objects.ToList())
			{
				var children = ChildrenOf(parent.objectname);
				int top = parent.padding_top;
				foreach (var o in children.Where(c => c.HeaderFooter != 0))
				{
					o.x = 0; o.w = parent.w;
					o.y = o.HeaderFooter == 1 ? 0 : parent.h - o.h;
					if (o.HeaderFooter == 1 && !o.ManagedValue("m_Overlap", false)) top = Math.Max(top, o.h);
				}
				int cx = parent.padding_left, cy = top, rowh = 0;
				foreach (var o in children.Where(c => c.floating != 0 && c.HeaderFooter == 0))
				{
					int ow = o.IsFullWidth != 0 ? parent.w - parent.padding_left - parent.padding_right - o.margin_left - o.margin_right : o.w;
					if (o.IsFullWidth != 0) o.w = ow;
					if (cx + o.margin_left + ow > parent.w - parent.padding_right && cx > parent.padding_left) { cx = parent.padding_left; cy += rowh; rowh = 0; }
					o.x = cx + o.margin_left; o.y = cy + o.margin_top;
					cx = o.x + ow + o.margin_right;
					rowh = Math.Max(rowh, o.margin_top + o.h + o.margin_bottom);
				}
			}
		}

		/// <summary>Lets every plug-in object regenerate its content.</summary>
		public void RegenerateObjects()
		{
			// The page's own background (its masks) first; the page's ReGenerate comes back here, so it is not called.
			RegeneratePageBackground(false);
			foreach (var o in Objects.ToList()) if (!o.IsRoot) Regenerate(o);
			InvalidateWindow();
		}

		/// <summary>Size of the page.</summary>
		public void GetWH(ref int w, ref int h)
		{
			w = PageObject?.w ?? 0;
			h = PageObject?.h ?? 0;
		}

		/// <summary>Sets the page's extent (position is the view's origin, w x h its size).</summary>
		public void SetExtent(int x, int y, int w, int h)
		{
			if (PageObject == null) return;
			if (w > 0) PageObject.w = w;
			if (h > 0) PageObject.h = h;
			InvalidateWindow();
		}

		/// <summary>Name of the topmost visible object under the point (page coordinates); the page itself where there is none.</summary>
		public string LocateElement(ref int x, ref int y)
		{
			int px = x, py = y;
			for (int i = Objects.Count - 1; i >= 1; i--)
			{
				var o = Objects[i];
				int ox = o.XRelativeToPage, oy = o.YRelativeToPage;
				if (o.IsEditVisible && px >= ox && py >= oy && px < ox + o.w && py < oy + o.h) return o.objectname;
			}
			return GetPageObjectName();
		}

		/// <summary>Link target of the object under the point (screen coordinates), "" when it has none.</summary>
		public string IsLink(int x, int y)
		{
			var p = ScreenToPage(x, y);
			x = p.X; y = p.Y;
			var o = FindObject(LocateElement(ref x, ref y));
			if (o == null || o.NBranch == 0) return "";
			CLMBranch b = null;
			o.GetBranch(0, ref b);
			return b.LinkTo;
		}

		/// <summary>A dragged object over the page at (x, y): its size and floating mode for the drop.</summary>
		public void DragOver(int x, int y, ref int w, ref int h, ref int floating)
		{
			// The place is kept for a file the engine takes (DropFile).
			m_dropPoint = ScreenToPage(x, y);
			if (w <= 0) w = 100;
			if (h <= 0) h = 100;
			floating = m_mobile ? 1 : 0;
		}

		/// <summary>Draws the preview of an appearance effect in a window.</summary>
		public void DrawEffectApp(IntPtr hwnd, int effectId, bool preview)
		{
			// TODO behaviour: animate the effect in the preview window.
		}
		#endregion

		#region undo
		/// <summary>A copy of one object's fields, links and plug-in state, with the object it was taken from.</summary>
		internal sealed class ObjectState
		{
			internal CLMObject Instance;
			internal Dictionary<string, object> Props;
			internal List<CLMBranch> Branches;
			/// <summary>The plug-in's OBJ of the object then, and its own state (what its Save wrote).</summary>
			internal object Managed;
			internal byte[] ManagedData;
			/// <summary>For the clipboard: a detached copy of the OBJ the pasted objects are assigned from.</summary>
			internal object Frozen;

			internal static ObjectState Of(CLMObject o, Dictionary<CLMObject, byte[]> managedData) => new ObjectState
			{
				Instance = o,
				Props = CopyProps(o.m_props),
				Branches = o.m_branches.Select(b => CopyBranch(b, null, null)).ToList(),
				Managed = o.ManagedObject,
				ManagedData = managedData != null && managedData.TryGetValue(o, out var d) ? d : null,
			};

			private static Dictionary<string, object> CopyProps(Dictionary<string, object> from)
			{
				var d = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
				foreach (var kv in from) d[kv.Key] = kv.Value is Array a ? a.Clone() : kv.Value;
				return d;
			}

			private static CLMBranch CopyBranch(CLMBranch b, CLMKernel k, CLMObject owner)
			{
				CLMBranch c = new CLMBranch();
				b.CopyTo(ref c);
				c.BranchName = b.BranchName; c.m_kernel = k ?? b.m_kernel; c.m_owner = owner ?? b.m_owner;
				return c;
			}

			/// <summary>Puts the kept fields, links and plug-in state back into the object (undo).</summary>
			internal CLMObject Restore()
			{
				Instance.m_props.Clear();
				foreach (var kv in CopyProps(Props)) Instance.m_props[kv.Key] = kv.Value;
				Instance.m_branches.Clear();
				Instance.m_branches.AddRange(Branches.Select(b => CopyBranch(b, Instance.m_kernel, Instance)));
				Instance.ManagedObject = Managed;
				Instance.LoadManagedState(ManagedData);
				Instance.RefreshThumnail();
				return Instance;
			}

			/// <summary>Makes the detached OBJ copy (its own OBJ on a copy of the object, loaded with the kept state).</summary>
			internal void Freeze(CLMKernel k)
			{
				if (Managed == null) return;
				var copy = (CLMObject)Activator.CreateInstance(Instance.GetType());
				copy.m_kernel = k;
				foreach (var kv in CopyProps(Props)) copy.m_props[kv.Key] = kv.Value;
				Frozen = copy.CreateManaged();
				copy.LoadManagedState(ManagedData);
			}

			/// <summary>A new object with the kept fields and links and a new OBJ of its type (paste); see PasteSource.</summary>
			internal CLMObject Create(CLMKernel k)
			{
				var o = (CLMObject)Activator.CreateInstance(Instance.GetType());
				o.m_kernel = k;
				foreach (var kv in CopyProps(Props)) o.m_props[kv.Key] = kv.Value;
				o.m_branches.AddRange(Branches.Select(b => CopyBranch(b, k, o)));
				if (Frozen != null && o.CreateManaged() != null) o.PasteSource = Frozen;
				return o;
			}
		}

		/// <summary>One undo step: the page's objects, its palette and its script.</summary>
		internal sealed class UndoStep
		{
			internal List<ObjectState> Objects;
			internal List<MaskColor> Palette;
			internal string Script;
		}

		private readonly Stack<UndoStep> m_undo = new Stack<UndoStep>();
		private int m_markDepth;
		private bool m_markPushed;

		private static MaskColor CopyColor(MaskColor c) => new MaskColor { R = c.R, G = c.G, B = c.B, T = c.T, Name = c.Name };

		/// <summary>Keeps the whole page (objects, palette, script) before a change; inside a property mark only the first push counts.</summary>
		internal void PushUndo()
		{
			if (m_markDepth > 0) { if (m_markPushed) return; m_markPushed = true; }
			var data = CLMObject.SaveManagedStates(Objects);
			m_undo.Push(new UndoStep
			{
				Objects = Objects.Select(o => ObjectState.Of(o, data)).ToList(),
				Palette = m_palette.Select(CopyColor).ToList(),
				Script = LMScript,
			});
		}

		public void PushUndoModifyObject(CLMObject obj, bool b = false) { PushUndo(); }
		public void PushUndoLink(CLMBranch branch, bool b = false) { PushUndo(); }
		public void PushUndoPalette(bool b) { PushUndo(); }
		public void PushUndoPageChange() { PushUndo(); }
		public void PushUndoScript(bool b) { PushUndo(); }
		public void PushUndoPropertyLong(string objectName, string property, object oldValue, bool b) { PushUndo(); }
		public void PushUndoPropertyBSTR(string objectName, string property, object oldValue, bool b) { PushUndo(); }
		public void PushUndoPropertyBoolean(string objectName, string property, object oldValue, bool b) { PushUndo(); }
		public void PushUndoPropertyDouble(string objectName, string property, object oldValue, bool b) { PushUndo(); }

		/// <summary>Changes between UndoPropertyMarkBegin and UndoPropertyMarkEnd are undone in one step.</summary>
		public void UndoPropertyMarkBegin(bool b = false)
		{
			if (m_markDepth++ == 0) m_markPushed = false;
		}
		public void UndoPropertyMarkEnd(bool b = false)
		{
			if (m_markDepth > 0) m_markDepth--;
		}

		/// <summary>1 when there is something to undo, else 0.</summary>
		public int IsUndoEnable => m_undo.Count > 0 ? 1 : 0;

		/// <summary>Puts the page back as it was before the last change (objects, their plug-in state, palette, script).</summary>
		public void UndoClick()
		{
			if (m_undo.Count == 0) return;
			foreach (var o in Objects.ToList()) o.EndEdit();
			m_drag = null;
			var step = m_undo.Pop();
			var before = m_selection.ToList();
			Objects.Clear();
			foreach (var st in step.Objects) Objects.Add(st.Restore());
			ActivateObjects(Objects);
			LMScript = step.Script;
			bool paletteChanged = step.Palette.Count != m_palette.Count || step.Palette.Where((c, i) =>
				c.R != m_palette[i].R || c.G != m_palette[i].G || c.B != m_palette[i].B || c.T != m_palette[i].T || c.Name != m_palette[i].Name).Any();
			if (paletteChanged) { m_palette.Clear(); m_palette.AddRange(step.Palette); }
			SetModified();
			ApplySelection(before.Where(n => FindObject(n) != null).ToList());
			RaiseEventObjectModified();
			if (paletteChanged) RaiseEventPaletteChanged();
		}
		#endregion
	}
}
