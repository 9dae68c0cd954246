// Stand-in for Crownwood.Magic (outside code not available here): the docking manager. Contents
// (a control with a title) are docked into windows on a side of the main form: a Panel and a
// Splitter docked there, inside the manager's OuterControl. Several contents in one window show
// as tabs. The manager raises ContentShown/ContentHidden, ContextMenu (right click on a window)
// and TabControlCreated, and saves/loads which content is shown where as a small XML file.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using Crownwood.Magic.Common;
using Crownwood.Magic.Menus;
using MagicTabControl = Crownwood.Magic.Controls.TabControl;

namespace Crownwood.Magic.Docking
{
    public enum State { DockLeft, DockRight, DockTop, DockBottom }

    /// <summary>A control the manager docks, with its title and window options.</summary>
    public class Content
    {
        internal readonly DockingManager Manager;
        internal WindowContent Window;
        internal bool Visible;
        internal Panel Host;
        internal Label Caption;
        internal Button Close;

        internal Content(DockingManager manager, Control control, string title)
        {
            Manager = manager;
            Control = control;
            Title = title ?? "";
            DisplaySize = control?.Size ?? Size.Empty;
        }

        public Control Control { get; }
        public string Title { get; }
        /// <summary>Size of the window when the content is docked (width on the left/right
        /// sides, height at the top/bottom).</summary>
        public Size DisplaySize { get; set; }
        public Size AutoHideSize { get; set; }
        public bool CaptionBar { get; set; } = true;
        public bool CloseButton { get; set; } = true;
        public bool HideButton { get; set; } = true;

        /// <summary>Makes this content the tab on view in its window.</summary>
        public void BringToFront() { Window?.Select(this); }
    }

    public class ContentCollection : Collection<Content>
    {
        private readonly DockingManager _manager;
        internal ContentCollection(DockingManager manager) { _manager = manager; }

        public Content Add(Control control, string title, ImageList imageList, int imageIndex)
        {
            Content c = new Content(_manager, control, title);
            Add(c);
            return c;
        }

        protected override void RemoveItem(int index)
        {
            _manager.Remove(this[index]);
            base.RemoveItem(index);
        }

        protected override void ClearItems()
        {
            foreach (Content c in this.ToList()) _manager.Remove(c);
            base.ClearItems();
        }
    }

    /// <summary>One docked window: a panel on a side of the form holding one or more contents.</summary>
    public class WindowContent : Panel
    {
        internal readonly DockingManager Manager;
        internal readonly State State;
        internal readonly List<Content> Contents = new List<Content>();
        internal readonly Splitter Splitter = new Splitter();
        private MagicTabControl _tabs;

        internal WindowContent(DockingManager manager, State state)
        {
            Manager = manager;
            State = state;
            Dock = Splitter.Dock = state == State.DockLeft ? DockStyle.Left
                : state == State.DockRight ? DockStyle.Right
                : state == State.DockTop ? DockStyle.Top : DockStyle.Bottom;
        }

        public bool RedockAllowed { get; set; } = true;

        internal bool IsSide => State == State.DockLeft || State == State.DockRight;

        internal int DockSize
        {
            get { return IsSide ? Width : Height; }
            set { if (IsSide) Width = value; else Height = value; }
        }

        /// <summary>Lays out the visible contents: one fills the window, several become tabs.</summary>
        internal void Rebuild()
        {
            List<Content> shown = Contents.Where(c => c.Visible).ToList();
            SuspendLayout();
            Release();
            Visible = Splitter.Visible = shown.Count > 0;
            if (shown.Count == 1)
                Controls.Add(Host(shown[0]));
            else if (shown.Count > 1)
            {
                if (_tabs == null)
                {
                    _tabs = new MagicTabControl { Dock = DockStyle.Fill };
                    _tabs.MouseUp += Manager.OnRightClick;
                    Manager.OnTabControlCreated(_tabs);
                }
                foreach (Content c in shown)
                {
                    TabPage page = new TabPage(c.Title);
                    page.Controls.Add(Host(c));
                    _tabs.TabPages.Add(page);
                }
                Controls.Add(_tabs);
            }
            ResumeLayout();
        }

        internal void Select(Content c)
        {
            if (_tabs != null && c.Host?.Parent is TabPage page && _tabs.TabPages.Contains(page)) _tabs.SelectedTab = page;
        }

        /// <summary>Takes the window's controls out so the contents can be docked elsewhere.</summary>
        internal void Release()
        {
            foreach (Content c in Contents) c.Host?.Parent?.Controls.Remove(c.Host);
            Controls.Clear();
            if (_tabs == null) return;
            foreach (TabPage page in _tabs.TabPages.Cast<TabPage>().ToList()) page.Dispose();
            _tabs.TabPages.Clear();
        }

        private static Panel Host(Content c)
        {
            if (c.Host == null)
            {
                c.Host = new Panel { Dock = DockStyle.Fill };
                c.Caption = new Label { Dock = DockStyle.Top, Height = 18, Text = c.Title, BackColor = SystemColors.ActiveCaption, ForeColor = SystemColors.ActiveCaptionText };
                c.Close = new Button { Dock = DockStyle.Right, Width = 18, Text = "x", FlatStyle = FlatStyle.Flat };
                c.Close.Click += (s, e) => c.Manager.HideContent(c);
                c.Caption.Controls.Add(c.Close);
                c.Caption.MouseUp += c.Manager.OnRightClick;
            }
            Control ctl = c.Control;
            if (ctl != null)
            {
                Form form = ctl as Form;
                if (form != null && form.TopLevel)
                {
                    form.TopLevel = false;
                    form.FormBorderStyle = FormBorderStyle.None;
                }
                ctl.Dock = DockStyle.Fill;
                if (ctl.Parent != c.Host) c.Host.Controls.Add(ctl);
                ctl.Visible = true;
            }
            c.Caption.Visible = c.CaptionBar;
            c.Close.Visible = c.CloseButton;
            if (c.Caption.Parent != c.Host) c.Host.Controls.Add(c.Caption);  // after the control: docked first, on top
            return c.Host;
        }
    }

    public class DockingManager
    {
        public delegate void ContentHandler(Content c, EventArgs cea);
        public delegate void ContextMenuHandler(PopupMenu pm, CancelEventArgs cea);
        public delegate void TabControlCreatedHandler(MagicTabControl tabControl);

        private readonly ContainerControl _container;
        private readonly List<WindowContent> _windows = new List<WindowContent>();
        private PopupMenu _menu;

        public DockingManager(ContainerControl container, VisualStyle vs)
        {
            _container = container;
            Contents = new ContentCollection(this);
        }

        public ContentCollection Contents { get; }
        /// <summary>A docked control of the form that stays outside the docked windows (e.g. a
        /// status bar); windows are docked just inside it.</summary>
        public Control OuterControl { get; set; }

        public event ContentHandler ContentShown;
        public event ContentHandler ContentHidden;
        /// <summary>Raised before the window menu shows; setting Cancel keeps it hidden.</summary>
        public event ContextMenuHandler ContextMenu;
        public event TabControlCreatedHandler TabControlCreated;

        /// <summary>Docks the content alone in a new window on the given side and shows it.</summary>
        public WindowContent AddContentWithState(Content c, State state)
        {
            if (c == null) return null;
            if (c.Window != null && c.Window.State == state && c.Window.Contents.Count == 1)
            {
                ShowContent(c);
                return c.Window;
            }
            Detach(c);
            WindowContent wc = new WindowContent(this, state);
            wc.DockSize = wc.IsSide ? c.DisplaySize.Width : c.DisplaySize.Height;
            _windows.Add(wc);
            // Later in the collection docks first (outermost): OuterControl, then the window,
            // then its splitter.
            _container.Controls.Add(wc.Splitter);
            _container.Controls.Add(wc);
            if (OuterControl != null && OuterControl.Parent == _container)
            {
                _container.Controls.SetChildIndex(wc.Splitter, _container.Controls.GetChildIndex(OuterControl));
                _container.Controls.SetChildIndex(wc, _container.Controls.GetChildIndex(OuterControl));
            }
            Attach(c, wc);
            return wc;
        }

        /// <summary>Adds the content to an existing window (as another tab) and shows it.</summary>
        public void AddContentToWindowContent(Content c, WindowContent wc)
        {
            if (c == null || wc == null) return;
            if (c.Window == wc)
            {
                ShowContent(c);
                return;
            }
            Detach(c);
            Attach(c, wc);
        }

        public void ShowContent(Content c)
        {
            if (c == null) return;
            if (c.Window == null)
            {
                AddContentWithState(c, State.DockLeft);
                return;
            }
            if (c.Visible) return;
            c.Visible = true;
            c.Window.Rebuild();
            ContentShown?.Invoke(c, EventArgs.Empty);
        }

        public void ShowAllContents()
        {
            foreach (Content c in Contents.ToList()) ShowContent(c);
        }

        internal void HideContent(Content c)
        {
            if (c == null || !c.Visible) return;
            c.Visible = false;
            c.Window?.Rebuild();
            ContentHidden?.Invoke(c, EventArgs.Empty);
        }

        /// <summary>Writes each window's side, size and contents (by title, with whether shown).</summary>
        public void SaveConfigToFile(string filename)
        {
            XElement root = new XElement("DockingConfig");
            foreach (WindowContent wc in _windows)
            {
                XElement w = new XElement("Window", new XAttribute("state", wc.State), new XAttribute("size", wc.DockSize));
                foreach (Content c in wc.Contents)
                    w.Add(new XElement("Content", new XAttribute("title", c.Title), new XAttribute("visible", c.Visible)));
                root.Add(w);
            }
            new XDocument(root).Save(filename);
        }

        public void LoadConfigFromFile(string filename) { LoadConfig(XDocument.Load(filename)); }

        public void LoadConfigFromArray(byte[] data)
        {
            using (MemoryStream ms = new MemoryStream(data)) LoadConfig(XDocument.Load(ms));
        }

        /// <summary>Re-docks the known contents as saved; titles no content has are skipped.</summary>
        private void LoadConfig(XDocument doc)
        {
            foreach (XElement w in doc.Root.Elements("Window"))
            {
                State state;
                if (!Enum.TryParse((string)w.Attribute("state"), out state)) continue;
                WindowContent wc = null;
                foreach (XElement e in w.Elements("Content"))
                {
                    Content c = Contents.FirstOrDefault(x => x.Title == (string)e.Attribute("title"));
                    if (c == null) continue;
                    if (wc == null && c.Window != null && c.Window.State == state)
                    {
                        wc = c.Window;
                        ShowContent(c);
                    }
                    else if (wc == null) wc = AddContentWithState(c, state);
                    else AddContentToWindowContent(c, wc);
                    if ((bool?)e.Attribute("visible") == false) HideContent(c);
                }
                int size;
                if (wc != null && int.TryParse((string)w.Attribute("size"), out size)) wc.DockSize = size;
            }
        }

        internal void Remove(Content c)
        {
            bool shown = c.Visible;
            c.Visible = false;
            Detach(c);
            if (shown) ContentHidden?.Invoke(c, EventArgs.Empty);
        }

        private void Attach(Content c, WindowContent wc)
        {
            bool shown = c.Visible;
            c.Window = wc;
            wc.Contents.Add(c);
            c.Visible = true;
            wc.Rebuild();
            if (!shown) ContentShown?.Invoke(c, EventArgs.Empty);
        }

        /// <summary>Takes the content out of its window; an emptied window is removed.</summary>
        private void Detach(Content c)
        {
            WindowContent wc = c.Window;
            if (wc == null) return;
            wc.Release();
            wc.Contents.Remove(c);
            c.Window = null;
            if (wc.Contents.Count > 0)
            {
                wc.Rebuild();
                return;
            }
            _windows.Remove(wc);
            _container.Controls.Remove(wc);
            _container.Controls.Remove(wc.Splitter);
            wc.Splitter.Dispose();
            wc.Dispose();
        }

        internal void OnTabControlCreated(MagicTabControl tabs) { TabControlCreated?.Invoke(tabs); }

        /// <summary>Right click on a window: a menu of the contents, a click shows/hides one.</summary>
        internal void OnRightClick(object sender, MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Right) return;
            _menu?.Dispose();
            _menu = new PopupMenu();
            foreach (Content c in Contents)
            {
                Content target = c;
                ToolStripMenuItem item = new ToolStripMenuItem(c.Title) { Checked = c.Visible };
                item.Click += (s, a) => { if (target.Visible) HideContent(target); else ShowContent(target); };
                _menu.Items.Add(item);
            }
            CancelEventArgs cea = new CancelEventArgs();
            ContextMenu?.Invoke(_menu, cea);
            if (!cea.Cancel) _menu.Show((Control)sender, e.Location);
        }
    }
}
