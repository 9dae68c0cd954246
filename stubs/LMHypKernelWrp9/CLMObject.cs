// Stand-in for LMHypKernelWrp9 (interop of the native editing engine, outside code not available
// here): CLMObject, one object of the current page (the page itself, a text, a group, a plug-in
// object...). Its fields live in a property bag so that undo snapshots, copy/paste and the page
// file handle every field the same way; the page and text wrappers (LMHypPageWRP9.CLMPage,
// LMHypTxtWRP9.CLMTxt) derive from it and keep their own fields in the same bag.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;

namespace LMHypKernelWrp9
{
	public interface ILMObject
	{
		void GetKernel(ref CLMKernel kernel);
	}

	public class CLMObject : ILMObject
	{
		internal CLMKernel m_kernel;

		/// <summary>Every field of the object by name (case-insensitive): what the page file and undo keep.</summary>
		internal readonly Dictionary<string, object> m_props = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);

		/// <summary>Links of the object (branch 0 is its main link).</summary>
		internal readonly List<CLMBranch> m_branches = new List<CLMBranch>();

		/// <summary>The plug-in's OBJ (a KernelManageObject.CLMManageObject), or null for the engine's own types.</summary>
		internal object ManagedObject { get; set; }

		/// <summary>While pasting: the copied OBJ this object's new OBJ is assigned from (CopyFrom).</summary>
		internal object PasteSource;

		public CLMObject() { }

		#region property bag
		protected internal object GetProp(string key) => m_props.TryGetValue(key, out var v) ? v : null;
		protected internal void SetProp(string key, object value) => m_props[key] = value;

		protected internal int I(string key, int def = 0)
		{
			var v = GetProp(key);
			if (v == null) return def;
			try { return Convert.ToInt32(v, CultureInfo.InvariantCulture); } catch { return def; }
		}
		protected internal double D(string key, double def = 0)
		{
			var v = GetProp(key);
			if (v == null) return def;
			try { return Convert.ToDouble(v, CultureInfo.InvariantCulture); } catch { return def; }
		}
		protected internal bool B(string key, bool def = false)
		{
			var v = GetProp(key);
			if (v == null) return def;
			if (v is string s) return s == "1" || s.Equals("true", StringComparison.OrdinalIgnoreCase) || s == "-1";
			try { return Convert.ToDouble(v, CultureInfo.InvariantCulture) != 0; } catch { return def; }
		}
		protected internal string S(string key, string def = "") => GetProp(key) is object v ? Convert.ToString(v, CultureInfo.InvariantCulture) : def;

		/// <summary>The engine's BOOL fields: any non-zero value is stored as 1, so callers compare with 1 or 0.</summary>
		protected internal int F(string key) => B(key) ? 1 : 0;
		protected internal int F(string key, bool def) => B(key, def) ? 1 : 0;
		protected internal void SetF(string key, int value) => SetProp(key, value != 0 ? 1 : 0);
		#endregion

		#region plug-in object
		/// <summary>Calls a public member of the plug-in's OBJ by name (the engine cannot reference KernelManageObject). Returns null when there is none.</summary>
		internal object CallManaged(string method, params object[] args)
		{
			if (ManagedObject == null) return null;
			var m = ManagedObject.GetType().GetMethods(BindingFlags.Public | BindingFlags.Instance)
				.FirstOrDefault(x => string.Equals(x.Name, method, StringComparison.OrdinalIgnoreCase) && x.GetParameters().Length == args.Length);
			return m?.Invoke(ManagedObject, args);
		}

		/// <summary>Calls a method found by reflection (the engine's dialogs); an exception it throws comes out as itself.</summary>
		internal static object Invoke(MethodInfo m, object target, object[] args)
		{
			try { return m.Invoke(target, args); }
			catch (TargetInvocationException ex) when (ex.InnerException != null)
			{
				System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw();
				throw;
			}
		}

		/// <summary>A property or field of the plug-in's OBJ (SupportsApparition, SupportsFrame...), or def.</summary>
		internal T ManagedValue<T>(string name, T def)
		{
			if (ManagedObject == null) return def;
			var t = ManagedObject.GetType();
			object v = null;
			var p = t.GetProperty(name, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
			if (p != null && p.GetIndexParameters().Length == 0) v = p.GetValue(ManagedObject, null);
			else
			{
				var f = t.GetField(name, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
				if (f == null) return def;
				v = f.GetValue(ManagedObject);
			}
			try { return (T)Convert.ChangeType(v, typeof(T), CultureInfo.InvariantCulture); } catch { return def; }
		}
		#endregion

		public void GetKernel(ref CLMKernel kernel) { kernel = m_kernel; }

		#region identity and tree
		public string objectname { get => S("objectname"); set => SetProp("objectname", value); }
		public string dllname { get => S("dllname"); internal set => SetProp("dllname", value); }
		internal string ParentName { get => S("parent"); set => SetProp("parent", value); }
		public string groupName { get => S("groupName"); internal set => SetProp("groupName", value); }
		public bool isGroup => string.Equals(dllname, "LMGRP.DLL", StringComparison.OrdinalIgnoreCase);
		public bool IsRoot => m_kernel != null && ReferenceEquals(m_kernel.PageObject, this);
		public string Info { get => S("Info"); internal set => SetProp("Info", value); }
		/// <summary>The object's own window on the page view (see CLMKernel.ObjectWindowHandle).</summary>
		public int hwnd => m_kernel?.ObjectWindowHandle(this) ?? 0;

		public CLMObject GetParentObject() => m_kernel?.FindObject(ParentName);
		public int ChildCount() => m_kernel?.ChildrenOf(objectname).Count ?? 0;
		public void GetChildsName(ref string[] names) { names = m_kernel?.ChildrenOf(objectname).Select(o => o.objectname).ToArray() ?? new string[0]; }

		public void AddChild(string name)
		{
			var child = m_kernel?.FindObject(name);
			if (child != null && !ReferenceEquals(child, this)) child.ParentName = objectname;
		}

		public void GroupAddObject(string name)
		{
			var o = m_kernel?.FindObject(name);
			if (o != null) o.groupName = objectname;
		}
		public void GroupRemoveObject(string name)
		{
			var o = m_kernel?.FindObject(name);
			if (o != null && string.Equals(o.groupName, objectname, StringComparison.OrdinalIgnoreCase)) o.groupName = "";
		}
		public void GroupGetChildsName(ref string[] names)
		{
			names = m_kernel?.Objects.Where(o => string.Equals(o.groupName, objectname, StringComparison.OrdinalIgnoreCase))
				.Select(o => o.objectname).ToArray() ?? new string[0];
		}
		public bool IsGroupOpen { get => B("IsGroupOpen"); set => SetProp("IsGroupOpen", value); }
		public bool IsGroupVisible()
		{
			var g = string.IsNullOrEmpty(groupName) ? null : m_kernel?.FindObject(groupName);
			return g == null || g.IsEditVisible;
		}

		/// <summary>The engine tells the object that it was renamed (the kernel keeps objects by their current name).</summary>
		public void ObjectNameChanged(string oldname, string newname)
		{
			if (m_kernel == null) return;
			foreach (var o in m_kernel.Objects)
			{
				if (string.Equals(o.ParentName, oldname, StringComparison.OrdinalIgnoreCase)) o.ParentName = newname;
				if (string.Equals(o.groupName, oldname, StringComparison.OrdinalIgnoreCase)) o.groupName = newname;
			}
		}
		#endregion

		#region position and size
		public int x { get => I("x"); set => SetProp("x", value); }
		public int y { get => I("y"); set => SetProp("y", value); }
		public int w { get => I("w"); set => SetProp("w", value); }
		public int h { get => I("h"); set => SetProp("h", value); }
		public int prev_w { get => I("prev_w"); set => SetProp("prev_w", value); }
		public int prev_h { get => I("prev_h"); set => SetProp("prev_h", value); }
		public int min_height { get => I("min_height"); set => SetProp("min_height", value); }
		public bool IsMaximize { get => B("IsMaximize"); set => SetProp("IsMaximize", value); }

		/// <summary>Position on the page: the sum of the positions of the object and its parents.</summary>
		public int XRelativeToPage { get { int v = 0; for (var o = this; o != null && !o.IsRoot; o = o.GetParentObject()) v += o.x; return v; } }
		public int YRelativeToPage { get { int v = 0; for (var o = this; o != null && !o.IsRoot; o = o.GetParentObject()) v += o.y; return v; } }

		public int IsWidthResizable => ManagedValue("IsWidthResizable", 1);
		public int IsHeightResizable => ManagedValue("IsHeightResizable", autoheight ? 0 : 1);

		public void GetDefaultWH(ref int w, ref int h)
		{
			if (ManagedObject == null) return;
			object[] args = { w, h };
			CallManaged("GetDefaultWH", args);
			w = Convert.ToInt32(args[0]); h = Convert.ToInt32(args[1]);
		}

		/// <summary>Outer box (position, size) from the element's box: adds margins and padding. All zeros: from the object's own box.</summary>
		public void CalculElementToFullSize(int xi, int yi, int wi, int hi, ref int xo, ref int yo, ref int wo, ref int ho)
		{
			if (xi == 0 && yi == 0 && wi == 0 && hi == 0) { xi = x; yi = y; wi = w; hi = h; }
			xo = xi - margin_left; yo = yi - margin_top;
			wo = wi + margin_left + margin_right + padding_left + padding_right;
			ho = hi + margin_top + margin_bottom + padding_top + padding_bottom;
		}

		/// <summary>Element's box from the outer box: the inverse of CalculElementToFullSize.</summary>
		public void CalculFullSizeToElement(int xi, int yi, int wi, int hi, ref int xo, ref int yo, ref int wo, ref int ho)
		{
			xo = xi + margin_left; yo = yi + margin_top;
			wo = wi - margin_left - margin_right - padding_left - padding_right;
			ho = hi - margin_top - margin_bottom - padding_top - padding_bottom;
		}
		#endregion

		#region layout
		public int floating { get => I("floating"); set => SetProp("floating", value); }
		public int clear { get => I("clear"); set => SetProp("clear", value); }
		public int display { get => I("display"); set => SetProp("display", value); }
		public int DockInParent { get => I("DockInParent"); set => SetProp("DockInParent", value); }
		public int IsChildsAlign { get => I("IsChildsAlign"); set => SetProp("IsChildsAlign", value); }
		public int HeaderFooter { get => I("HeaderFooter"); set => SetProp("HeaderFooter", value); }
		public bool autoheight { get => B("autoheight"); set => SetProp("autoheight", value); }
		public bool IsCanBeParent { get => B("IsCanBeParent", true); set => SetProp("IsCanBeParent", value); }
		public int IsFullWidth { get => F("IsFullWidth"); set => SetF("IsFullWidth", value); }
		// Full width, margins and relative alignment are offered for every object unless its plug-in
		// turns them off (the header does); the other toolbars only when the plug-in asks (the panel).
		public int HasFullWidth { get => F("HasFullWidth", !IsRoot); set => SetF("HasFullWidth", value); }
		public int HasAutoHeight { get => F("HasAutoHeight"); set => SetF("HasAutoHeight", value); }
		public int IsDockInParentAllowed { get => F("IsDockInParentAllowed"); set => SetF("IsDockInParentAllowed", value); }
		public int NeedContentAlignmentToolbar { get => F("NeedContentAlignmentToolbar"); set => SetF("NeedContentAlignmentToolbar", value); }
		public int NeedPaddingToolbar { get => F("NeedPaddingToolbar"); set => SetF("NeedPaddingToolbar", value); }
		public int NeedMarginToolbar { get => F("NeedMarginToolbar", !IsRoot); set => SetF("NeedMarginToolbar", value); }
		public int NeedRelativeAlignmentToolbar { get => F("NeedRelativeAlignmentToolbar", !IsRoot); set => SetF("NeedRelativeAlignmentToolbar", value); }

		public int margin { get => I("margin"); set { SetProp("margin", value); margin_left = margin_top = margin_right = margin_bottom = value; } }
		public int margin_left { get => I("margin_left"); set => SetProp("margin_left", value); }
		public int margin_top { get => I("margin_top"); set => SetProp("margin_top", value); }
		public int margin_right { get => I("margin_right"); set => SetProp("margin_right", value); }
		public int margin_bottom { get => I("margin_bottom"); set => SetProp("margin_bottom", value); }
		public int padding { get => I("padding"); set { SetProp("padding", value); padding_left = padding_top = padding_right = padding_bottom = value; } }
		public int padding_left { get => I("padding_left"); set => SetProp("padding_left", value); }
		public int padding_top { get => I("padding_top"); set => SetProp("padding_top", value); }
		public int padding_right { get => I("padding_right"); set => SetProp("padding_right", value); }
		public int padding_bottom { get => I("padding_bottom"); set => SetProp("padding_bottom", value); }

		/// <summary>Padding in CSS order: top, right, bottom, left.</summary>
		public void GetPadding(ref int top, ref int right, ref int bottom, ref int left)
		{
			top = padding_top; right = padding_right; bottom = padding_bottom; left = padding_left;
		}
		#endregion

		#region editor state
		public bool IsSelected => m_kernel != null && m_kernel.IsSelectedName(objectname);
		public bool IsLock { get => B("IsLock"); internal set => SetProp("IsLock", value); }
		public bool IsEditVisible { get => B("IsEditVisible", true); internal set => SetProp("IsEditVisible", value); }
		public bool IsVirtual => ManagedValue("IsVirtual", false);
		public bool IsInitialyVisible { get => B("IsInitialyVisible", true); set => SetProp("IsInitialyVisible", value); }
		public bool PublishOnInternet { get => B("PublishOnInternet", true); set => SetProp("PublishOnInternet", value); }
		public double DelayApp { get => D("DelayApp"); set => SetProp("DelayApp", value); }
		public double DelayDisp { get => D("DelayDisp"); set => SetProp("DelayDisp", value); }
		public int EffectAppId { get => I("EffectAppId"); set => SetProp("EffectAppId", value); }
		public string BorderFrame { get => S("BorderFrame"); set => SetProp("BorderFrame", value); }
		public string TextToolTip { get => S("TextToolTip"); set => SetProp("TextToolTip", value); }

		public bool SupportsApparition => ManagedValue("SupportsApparition", ManagedObject == null);
		public bool SupportsFrame => ManagedValue("SupportsFrame", ManagedObject == null);
		public bool SupportsAlternate => ManagedValue("SupportsAlternate", ManagedObject == null);
		public bool SupportsRegenerate => ManagedObject != null;
		public bool SupportLink => ManagedObject == null ? !IsRoot && !isGroup : Convert.ToInt32(CallManaged("WantLink") ?? 0) > 0;

		/// <summary>Text objects show the text toolbar.</summary>
		public bool NeedTextToolbar => string.Equals(dllname, "LMTXT.DLL", StringComparison.OrdinalIgnoreCase);

		public void GetToolTip(ref CLMToolTip tooltip)
		{
			if (tooltip == null) tooltip = new CLMToolTip();
			tooltip.Message = TextToolTip;
		}
		#endregion

		#region links, events and actions
		public int NBranch => m_branches.Count;

		public void GetBranch(int index, ref CLMBranch branch)
		{
			while (m_branches.Count <= index) m_branches.Add(new CLMBranch { m_kernel = m_kernel, m_owner = this, BranchName = "Branch" + m_branches.Count });
			branch = m_branches[index];
		}

		/// <summary>Removes a link of the object (the later ones move down).</summary>
		internal void RemoveBranch(int index)
		{
			if (index >= 0 && index < m_branches.Count) m_branches.RemoveAt(index);
		}

		internal string[] Strings(string key) => GetProp(key) as string[] ?? new string[0];

		public void GetEventsName(ref string[] names) { names = Strings("EventsName"); }
		public void GetEventsDescription(ref string[] descs) { descs = Strings("EventsDescription"); }
		public void SetEventsNameDescription(string[] names, string[] descs)
		{
			SetProp("EventsName", names ?? new string[0]);
			SetProp("EventsDescription", descs ?? new string[0]);
		}
		public void GetActionsName(ref string[] names) { names = Strings("ActionsName"); }
		public void GetActionsDescription(ref string[] descs) { descs = Strings("ActionsDescription"); }
		public void SetActionsNameDescription(string[] names, string[] descs)
		{
			SetProp("ActionsName", names ?? new string[0]);
			SetProp("ActionsDescription", descs ?? new string[0]);
		}
		#endregion

		#region text objects
		/// <summary>Text toolbar command (id) with its value, for a text object (LMHypTxtWRP9.CLMTxt); other objects have none.</summary>
		public virtual void RaiseTextToolbarEvent(int id, string value) { }

		/// <summary>State of a text toolbar command (id) of a text object; "" for other objects.</summary>
		public virtual void GetTextToolbarState(int id, ref string state) { state = ""; }

		/// <summary>True while the text of this (selected) text object is being edited.</summary>
		public virtual bool IsTextFocused() => false;

		/// <summary>Pastes the clipboard's text into the text being edited; false when this object does not take it.</summary>
		public virtual bool Paste() => false;

		/// <summary>The engine opens the object's own editing (a text's editor) on a double click: true when it did.</summary>
		protected internal virtual bool EditContent() => false;

		/// <summary>Ends the object's own editing (the text editor), keeping what was typed.</summary>
		protected internal virtual void EndEdit() { }

		/// <summary>
		/// The link command of the engine for this object: its main link (branch 0) in the link dialog
		/// (RalreRel.ComBranch, as the native engine calls it). True when the object has a link to edit.
		/// </summary>
		protected internal virtual bool EditLink()
		{
			if (m_kernel == null || !SupportLink) return false;
			CLMBranch b = null;
			GetBranch(0, ref b);
			var t = Type.GetType("RalreRel.ComBranch, RalreRel", false, true);
			if (t == null) return true;
			m_kernel.PushUndoLink(b);
			object[] args = { b, m_kernel.Language };
			if (Convert.ToBoolean(Invoke(t.GetMethod("Execute"), Activator.CreateInstance(t), args)))
				m_kernel.ReflectPropertyChange(objectname);
			return true;
		}
		#endregion

		#region drawing and plug-in
		private IntPtr m_thumb;

		/// <summary>
		/// Handle of a thumbnail bitmap (HBITMAP, w x h, white background, the object drawn in it),
		/// kept until the object is regenerated; 0 when no handle can be given (the callers' handles are
		/// 32-bit: under a 64-bit Mono a GDI+ bitmap pointer does not fit, so they get 0, "no thumbnail").
		/// </summary>
		public int GetThumnail(int w, int h)
		{
			if (m_thumb != IntPtr.Zero) return (int)m_thumb.ToInt64();
			if (m_kernel == null || w <= 0 || h <= 0 || !CLMKernel.HandlesFit) return 0;
			try
			{
				using (var bmp = RenderThumbnail(w, h)) return CLMKernel.ToHBitmap(bmp, ref m_thumb);
			}
			catch (Exception) { return 0; }
		}

		/// <summary>The object drawn at w x h on white: the plug-in through its OBJ's DrawThumbnail, the engine's types scaled.</summary>
		internal Bitmap RenderThumbnail(int w, int h)
		{
			var bmp = new Bitmap(w, h);
			using (var g = Graphics.FromImage(bmp))
			{
				g.FillRectangle(Brushes.White, 0, 0, w, h);
				if (ManagedObject != null) CallManaged("DrawThumbnail", g, w, h);
				else if (this.w > 0 && this.h > 0)
				{
					g.ScaleTransform(w / (float)this.w, h / (float)this.h);
					DrawContent(g, new Rectangle(0, 0, this.w, this.h));
				}
			}
			return bmp;
		}

		/// <summary>Forgets the thumbnail, so the next GetThumnail draws the object again.</summary>
		public void RefreshThumnail()
		{
			CLMKernel.FreeHBitmap(m_thumb);
			m_thumb = IntPtr.Zero;
		}

		public void Invalidate() { m_kernel?.InvalidateWindow(); }

		/// <summary>Lets the plug-in rebuild its content (ReGenerate of its OBJ), then redraws it.</summary>
		public virtual void ReGenerate()
		{
			RefreshThumnail();
			CallManaged("ReGenerate");
			m_kernel?.InvalidateWindow();
		}

		/// <summary>
		/// Draws an object of the engine's own types in r (page coordinates): a light frame with the
		/// type's name. Plug-in objects draw through their OBJ, the texts themselves (CLMTxt).
		/// </summary>
		protected internal virtual void DrawContent(Graphics g, Rectangle r)
		{
			if (isGroup) return;
			using (var pen = new Pen(Color.DarkGray) { DashStyle = DashStyle.Dash })
				g.DrawRectangle(pen, r.X, r.Y, Math.Max(r.Width - 1, 0), Math.Max(r.Height - 1, 0));
			string type = dllname.EndsWith(".DLL", StringComparison.OrdinalIgnoreCase) ? dllname.Substring(0, dllname.Length - 4) : dllname;
			using (var f = new Font("Arial", 8f))
				g.DrawString(type + " " + objectname, f, Brushes.Gray, r.X + 2, r.Y + 2);
		}
		#endregion

		#region plug-in state
		/// <summary>
		/// The plug-in's own state of each object (what its OBJ's Save writes through KernFileIO),
		/// written one after the other in a temporary file; objects without an OBJ are left out.
		/// </summary>
		internal static Dictionary<CLMObject, byte[]> SaveManagedStates(IEnumerable<CLMObject> objects)
		{
			var result = new Dictionary<CLMObject, byte[]>();
			var list = objects.Where(o => o.ManagedObject != null).ToList();
			if (list.Count == 0) return result;
			string tmp = Path.GetTempFileName();
			try
			{
				var spans = new List<KeyValuePair<CLMObject, int>>();
				using (var fs = new FileStream(tmp, FileMode.Create, FileAccess.ReadWrite))
				{
					var fio = new global::KernFileIO.KernFileIO { hfile = fs.SafeFileHandle.DangerousGetHandle().ToInt32() };
					foreach (var o in list)
					{
						try { o.CallManaged("Save", fio); } catch (Exception) { }
						spans.Add(new KeyValuePair<CLMObject, int>(o, fio.Tell()));
					}
				}
				byte[] all = File.ReadAllBytes(tmp);
				int from = 0;
				foreach (var kv in spans)
				{
					int to = Math.Min(Math.Max(kv.Value, from), all.Length);
					var part = new byte[to - from];
					Array.Copy(all, from, part, 0, part.Length);
					result[kv.Key] = part;
					from = to;
				}
			}
			catch (Exception) { }
			finally { try { File.Delete(tmp); } catch (Exception) { } }
			return result;
		}

		/// <summary>Gives the plug-in's OBJ back a state SaveManagedStates kept (its Load reads it through KernFileIO).</summary>
		internal void LoadManagedState(byte[] data)
		{
			if (ManagedObject == null || data == null) return;
			string tmp = Path.GetTempFileName();
			try
			{
				File.WriteAllBytes(tmp, data);
				using (var fs = new FileStream(tmp, FileMode.Open, FileAccess.Read))
				{
					var fio = new global::KernFileIO.KernFileIO { hfile = fs.SafeFileHandle.DangerousGetHandle().ToInt32() };
					CallManaged("Load", fio);
				}
			}
			catch (Exception) { }
			finally { try { File.Delete(tmp); } catch (Exception) { } }
			RefreshThumnail();
		}

		/// <summary>The type name an object was created with ("LMBOX.DLL" gives "LMBOX").</summary>
		internal string TypeName => dllname.EndsWith(".DLL", StringComparison.OrdinalIgnoreCase) ? dllname.Substring(0, dllname.Length - 4) : dllname;

		/// <summary>
		/// Gives the object a new OBJ of its type, initialised with it; the object's fields are kept
		/// as they were (a plug-in's Init sets its defaults in them). Returns the OBJ, or null.
		/// </summary>
		internal object CreateManaged()
		{
			var fields = new Dictionary<string, object>(m_props, StringComparer.OrdinalIgnoreCase);
			ManagedObject = CLMKernel.CreateManagedObject(TypeName);
			if (ManagedObject == null) return null;
			try { CallManaged("Init", this); } catch (Exception) { }
			m_props.Clear();
			foreach (var kv in fields) m_props[kv.Key] = kv.Value;
			return ManagedObject;
		}
		#endregion
	}
}
