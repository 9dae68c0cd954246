// Stand-in for Elegant.Ui (outside code not available here): the backstage view (a navigation
// bar of pages, buttons and separators on the left, the current page on the right), shown by
// the ribbon's application button, and the tab control used on its pages.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Elegant.Ui
{
    public class BackstageView : Control
    {
        BackstageViewPage current;
        readonly Dictionary<BackstageViewPage, NavEntry> entries = new Dictionary<BackstageViewPage, NavEntry>();
        readonly NavEntry back;

        public BackstageView()
        {
            BackColor = SystemColors.Window;
            Items.Changed = ItemsChanged;
            back = new NavEntry(null, this) { Text = "\u25C4", BackColor = Draw.Strip };
            Controls.Add(back);
            Visible = false;
        }

        internal Ribbon Ribbon { get; set; }
        public ControlList Items { get; } = new ControlList();
        public int NavigationBarMinimumWidth { get; set; } = 150;
        public int NavigationBarMaximumWidth { get; set; } = 200;
        public BackstageViewStyle Style { get; set; }

        int NavWidth => Math.Max(NavigationBarMinimumWidth, Math.Min(NavigationBarMaximumWidth, 200));

        public BackstageViewPage CurrentPage
        {
            get { return current; }
            set
            {
                current = value;
                foreach (var c in Items) if (c is BackstageViewPage p) p.Visible = p == value;
                foreach (var e in entries.Values) e.Invalidate();
                PerformLayout();
            }
        }

        void ItemsChanged()
        {
            foreach (var c in Items)
            {
                if (c is BackstageViewPage page)
                {
                    if (!entries.ContainsKey(page)) { var e = new NavEntry(page, this) { BackColor = Draw.Strip }; entries[page] = e; Controls.Add(e); }
                    page.Visible = page == current;
                }
                if (c.Parent != this) Controls.Add(c);
                if (!(c is BackstageViewPage)) c.BackColor = Draw.Strip;
            }
            PerformLayout();
        }

        /// <summary>Back on the ribbon, as the first entry of the bar does.</summary>
        internal void Close() { if (Ribbon != null) Ribbon.BackstageViewVisible = false; else Visible = false; }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            int w = NavWidth, y = 4;
            back.SetBounds(0, y, w, 30);
            y += 34;
            foreach (var c in Items)
            {
                if (c is BackstageViewPage page)
                {
                    entries[page].SetBounds(0, y, w, 34);
                    y += 34;
                    page.SetBounds(w, 0, Math.Max(0, Width - w), Height);
                }
                else if (c is Separator || c is BackstageViewSeparator)
                {
                    c.SetBounds(8, y, w - 16, 9);
                    y += 9;
                }
                else
                {
                    if (c is Control ec && !ec.OwnVisible) continue;
                    c.SetBounds(0, y, w, 32);
                    y += 32;
                }
            }
        }

        protected override void OnVisibleChanged(EventArgs e) { base.OnVisibleChanged(e); if (Visible) PerformLayout(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            using (var b = new SolidBrush(Draw.Strip)) e.Graphics.FillRectangle(b, 0, 0, NavWidth, Height);
            base.OnPaint(e);
        }

        /// <summary>The bar entry that shows a page (or, without a page, leaves the backstage).</summary>
        sealed class NavEntry : Control
        {
            readonly BackstageViewPage page;
            readonly BackstageView view;

            internal NavEntry(BackstageViewPage page, BackstageView view)
            {
                this.page = page;
                this.view = view;
                if (page != null) { Text = page.Text; page.TextChanged += (s, e) => Text = page.Text; }
            }

            protected override void OnClick(EventArgs e)
            {
                base.OnClick(e);
                if (page == null) { view.Close(); return; }
                view.CurrentPage = page;
                page.ExecuteCommand();
            }

            protected override void OnPaint(PaintEventArgs e)
            {
                bool on = page != null && view.CurrentPage == page;
                Draw.Face(e.Graphics, ClientRectangle, MouseOver, false, on);
                int x = 10;
                var img = page?.DefaultSmallImage;
                if (img != null) { Draw.Image(e.Graphics, img, new Rectangle(10, (Height - 16) / 2, 16, 16), true); x = 32; }
                Draw.Text(e.Graphics, Text, page == null ? new Font(Font, FontStyle.Bold) : Font, new Rectangle(x, 0, Width - x, Height), true, TextFormatFlags.VerticalCenter);
                base.OnPaint(e);
            }
        }
    }

    /// <summary>A page of the backstage view: a container shown right of the bar.</summary>
    public class BackstageViewPage : Control
    {
        public BackstageViewPage() { BackColor = SystemColors.Window; }
    }

    /// <summary>A backstage bar button: small image and text; a click raises Click and runs the command.</summary>
    public class BackstageViewButton : Button
    {
        public int ImageToTextSpace { get; set; }
    }

    public class BackstageViewSeparator : Control
    {
        protected override void OnPaint(PaintEventArgs e)
        {
            using (var p = new Pen(Draw.Line)) e.Graphics.DrawLine(p, 0, Height / 2, Width, Height / 2);
            base.OnPaint(e);
        }
    }

    public class TabPage : System.Windows.Forms.TabPage
    {
        bool selecting;

        public System.Windows.Forms.Control ActiveControl { get; set; }
        public string KeyTip { get; set; }

        /// <summary>Enter is raised when the page becomes the selected page.</summary>
        internal void RaiseSelected()
        {
            selecting = true;
            try { OnEnter(EventArgs.Empty); }
            finally { selecting = false; }
        }

        protected override void OnEnter(EventArgs e)
        {
            if (selecting) base.OnEnter(e);
        }
    }

    public class TabControl : System.Windows.Forms.TabControl, System.ComponentModel.ISupportInitialize
    {
        bool initializing;

        public TabImageDisplayMode TabImageDisplayMode { get; set; }
        public TabMeasureMode TabMeasureMode { get; set; }

        public TabPage SelectedTabPage
        {
            get { return SelectedTab as TabPage; }
            set { if (value != null) SelectedTab = value; }
        }

        public event EventHandler<TabPageChangedEventArgs> SelectedTabPageChanged;

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            // Nothing is raised while the form is still being built.
            if (initializing) return;
            SelectedTabPageChanged?.Invoke(this, new TabPageChangedEventArgs());
            SelectedTabPage?.RaiseSelected();
        }

        public void BeginInit() { initializing = true; }
        public void EndInit() { initializing = false; }
    }
}
