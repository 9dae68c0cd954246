// Stand-in for LMHypKernelWrp9 (interop of the native editing engine, outside code not available
// here): the kernel's editing commands - creating and deleting objects, clipboard, z-order,
// alignment, lock/visibility, layout refresh - and its undo stack of page snapshots.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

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
		/// object. Selects it and returns its name.
		/// </summary>
		public string AddObjectNoDlgDim0(string typeName)
		{
			string dll = (typeName ?? "").ToUpperInvariant();
			if (!dll.EndsWith(".DLL", StringComparison.Ordinal)) dll += ".DLL";
			var obj = CreateWrapper(dll);
			obj.m_kernel = this;
			obj.dllname = dll;
			obj.objectname = NewObjectName(typeName);
			obj.ParentName = GetPageObjectName();
			obj.Info = typeName;
			int x = 0, y = 0, w = 0, h = 0;
			GetDefaultPosition(ref x, ref y, ref w, ref h);
			obj.x = x; obj.y = y; obj.w = w; obj.h = h;
			Objects.Add(obj);

			obj.ManagedObject = CreateManagedObject(typeName);
			if (obj.ManagedObject != null)
			{
				obj.CallManaged("Init", obj);
				int dw = obj.w, dh = obj.h;
				obj.GetDefaultWH(ref dw, ref dh);
				if (dw > 0) obj.w = dw;
				if (dh > 0) obj.h = dh;
			}
			// TODO behaviour: the engine's own types (text, group, menu...) get their default fields here.

			m_selection.Clear();
			m_selection.Add(obj.objectname);
			SetModified();
			RaiseEventSelectionChanged();
			return obj.objectname;
		}

		/// <summary>Creates an object of the type (the engine's dialog-less creation is used).</summary>
		public void AddObject(string typeName) { AddObjectNoDlgDim0(typeName); }

		/// <summary>Default position and size of a new object: top-left of the page, 100 x 100.</summary>
		public void GetDefaultPosition(ref int x, ref int y, ref int w, ref int h)
		{
			x = 10; y = 10; w = 100; h = 100;
		}

		internal void RemoveObject(CLMObject o)
		{
			if (o == null || o.IsRoot) return;
			foreach (var child in ChildrenOf(o.objectname)) RemoveObject(child);
			foreach (var member in Objects.Where(m => string.Equals(m.groupName, o.objectname, StringComparison.OrdinalIgnoreCase)).ToList()) member.groupName = "";
			Objects.Remove(o);
			m_selection.RemoveAll(n => string.Equals(n, o.objectname, StringComparison.OrdinalIgnoreCase));
			(o.ManagedObject as IDisposable)?.Dispose();
		}

		public void DeleteSelectObjets()
		{
			if (m_selection.Count == 0) return;
			PushUndo();
			foreach (var o in SelectedObjects.ToList()) RemoveObject(o);
			SetModified();
			RaiseEventSelectionChanged();
		}

		public void DeleteOneSelectObjets(string name)
		{
			var o = FindObject(name);
			if (o == null || o.IsRoot) return;
			PushUndo();
			RemoveObject(o);
			SetModified();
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
		private List<ObjectState> m_clipboard = new List<ObjectState>();

		public void CopyClick()
		{
			m_clipboard = SelectedObjects.Select(o => ObjectState.Of(o)).ToList();
			// TODO behaviour: put the objects on the system clipboard too (CLIPBOARD_FORMAT_ID) so another document can paste them.
		}

		public void CutClick()
		{
			CopyClick();
			DeleteSelectObjets();
		}

		public void PasteClick()
		{
			if (m_clipboard.Count == 0) return;
			PushUndo();
			m_selection.Clear();
			foreach (var st in m_clipboard)
			{
				var o = st.Create(this);
				o.objectname = NewObjectName(o.dllname);
				o.x += 10; o.y += 10;
				if (FindObject(o.ParentName) == null) o.ParentName = GetPageObjectName();
				Objects.Add(o);
				m_selection.Add(o.objectname);
			}
			SetModified();
			RaiseEventSelectionChanged();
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

		/// <summary>Moves the object one step up in the z-order.</summary>
		public void ZorderUP(string name)
		{
			var o = FindObject(name);
			int i = Objects.IndexOf(o);
			if (o == null || o.IsRoot || i >= Objects.Count - 1) return;
			Objects.RemoveAt(i); Objects.Insert(i + 1, o);
			SetModified(); RaiseEventObjectMoved(true);
		}

		/// <summary>Moves the object one step down in the z-order (never below the page).</summary>
		public void ZorderDOWN(string name)
		{
			var o = FindObject(name);
			int i = Objects.IndexOf(o);
			if (o == null || o.IsRoot || i <= 1) return;
			Objects.RemoveAt(i); Objects.Insert(i - 1, o);
			SetModified(); RaiseEventObjectMoved(true);
		}

		private const int VK_LEFT = 0x25, VK_UP = 0x26, VK_RIGHT = 0x27, VK_DOWN = 0x28;

		/// <summary>Aligns the selected objects on the first one's edge (VK_LEFT, VK_UP, VK_RIGHT, VK_DOWN).</summary>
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

		/// <summary>Opens the link dialog of the selection (the program shows its own link tab).</summary>
		public void LinkClick() { }

		/// <summary>Opens the page's properties (the program shows its own page tab).</summary>
		public void PageModifyClick() { }

		/// <summary>The parent new objects go into is the page again.</summary>
		public void ResetActiveParent() { m_activeParent = null; }
		private string m_activeParent;
		#endregion

		#region layout and refresh
		/// <summary>An object's fields changed: redraw it, and tell the program.</summary>
		public void ReflectPropertyChange(string name)
		{
			SetModified();
			InvalidateWindow();
			RaiseEventObjectModified();
		}

		/// <summary>An object's size changed: place the objects again and redraw.</summary>
		public void ReflectSizeChange(string name)
		{
			PlaceFloatingBoxs();
			SetModified();
			InvalidateWindow();
			RaiseEventObjectModified();
		}

		/// <summary>
		/// Places the floating objects (floating left 1 / right 2) of every container one after the
		/// other inside its padding, as the HTML layout will show them.
		/// </summary>
		public void PlaceFloatingBoxs()
		{
			// TODO behaviour: rows, clear, margins, full width, auto height and docking as the export's CSS lays them out.
			foreach (var parent in Objects.ToList())
			{
				int cx = parent.padding_left, cy = parent.padding_top, rowh = 0;
				foreach (var o in ChildrenOf(parent.objectname).Where(c => c.floating != 0))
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
			foreach (var o in Objects.ToList()) o.ReGenerate();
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

		/// <summary>Name of the topmost visible object under the point (page coordinates), "" for none.</summary>
		public string LocateElement(ref int x, ref int y)
		{
			int px = x, py = y;
			for (int i = Objects.Count - 1; i >= 1; i--)
			{
				var o = Objects[i];
				int ox = o.XRelativeToPage, oy = o.YRelativeToPage;
				if (o.IsEditVisible && px >= ox && py >= oy && px < ox + o.w && py < oy + o.h) return o.objectname;
			}
			return "";
		}

		/// <summary>Link target of the object under the point, "" when it has none.</summary>
		public string IsLink(int x, int y)
		{
			var o = FindObject(LocateElement(ref x, ref y));
			if (o == null || o.NBranch == 0) return "";
			CLMBranch b = null;
			o.GetBranch(0, ref b);
			return b.LinkTo;
		}

		/// <summary>A dragged object over the page at (x, y): its size and floating mode for the drop.</summary>
		public void DragOver(int x, int y, ref int w, ref int h, ref int floating)
		{
			// TODO behaviour: show the drop place; in the mobile layout the dropped object floats full width.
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
		/// <summary>A copy of one object's fields and links, with the object it was taken from.</summary>
		internal sealed class ObjectState
		{
			internal CLMObject Instance;
			internal Dictionary<string, object> Props;
			internal List<CLMBranch> Branches;

			internal static ObjectState Of(CLMObject o) => new ObjectState
			{
				Instance = o,
				Props = CopyProps(o.m_props),
				Branches = o.m_branches.Select(b => CopyBranch(b, null, null)).ToList(),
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

			/// <summary>Puts the kept fields and links back into the object (undo: the plug-in's OBJ keeps its wrapper).</summary>
			internal CLMObject Restore()
			{
				Instance.m_props.Clear();
				foreach (var kv in CopyProps(Props)) Instance.m_props[kv.Key] = kv.Value;
				Instance.m_branches.Clear();
				Instance.m_branches.AddRange(Branches.Select(b => CopyBranch(b, Instance.m_kernel, Instance)));
				// TODO behaviour: restore the plug-in OBJ's own state too (kept through its Save).
				return Instance;
			}

			/// <summary>A new object with the kept fields and links (paste).</summary>
			internal CLMObject Create(CLMKernel k)
			{
				var o = (CLMObject)Activator.CreateInstance(Instance.GetType());
				o.m_kernel = k;
				foreach (var kv in CopyProps(Props)) o.m_props[kv.Key] = kv.Value;
				o.m_branches.AddRange(Branches.Select(b => CopyBranch(b, k, o)));
				// TODO behaviour: the copy gets its own OBJ, created and loaded from the original's Save.
				return o;
			}
		}

		private readonly Stack<List<ObjectState>> m_undo = new Stack<List<ObjectState>>();
		private int m_markDepth;
		private bool m_markPushed;

		/// <summary>Keeps the whole page before a change; inside a property mark only the first push counts.</summary>
		internal void PushUndo()
		{
			if (m_markDepth > 0) { if (m_markPushed) return; m_markPushed = true; }
			m_undo.Push(Objects.Select(ObjectState.Of).ToList());
			// TODO behaviour: also keep the palette and the page script (PushUndoPalette / PushUndoScript).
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

		public void UndoClick()
		{
			if (m_undo.Count == 0) return;
			var state = m_undo.Pop();
			Objects.Clear();
			foreach (var st in state) Objects.Add(st.Restore());
			m_selection.RemoveAll(n => FindObject(n) == null);
			SetModified();
			InvalidateWindow();
			RaiseEventSelectionChanged();
			RaiseEventObjectModified();
		}
		#endregion
	}
}
