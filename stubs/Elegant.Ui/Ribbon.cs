// Stand-in for Elegant.Ui (outside code not available here): the ribbon (a strip with the
// application button, the tab headers and the quick access buttons over the current tab page),
// its tab pages (groups left to right) and its groups (controls in columns of up to three rows,
// large buttons taking a whole column, the group text underneath).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Windows.Forms;

namespace Elegant.Ui
{
    public class RibbonTabPageCollection : Collection<RibbonTabPage>
    {
        readonly Ribbon owner;
        internal RibbonTabPageCollection(Ribbon owner) { this.owner = owner; }

        public void AddRange(RibbonTabPage[] pages) { foreach (var p in pages) Add(p); }

        protected override void InsertItem(int index, RibbonTabPage item)
        {
            base.InsertItem(index, item);
            item.Ribbon = owner;
            owner.PageAdded(item);
        }

        protected override void RemoveItem(int index)
        {
            var page = this[index];
            base.RemoveItem(index);
            page.Ribbon = null;
            owner.PageRemoved(page);
        }

        protected override void ClearItems()
        {
            var pages = new List<RibbonTabPage>(this);
            base.ClearItems();
            foreach (var p in pages) { p.Ribbon = null; owner.PageRemoved(p); }
        }
    }

    public class Ribbon : Control
    {
        internal const int StripHeight = 24;
        RibbonTabPage current;
        BackstageView backstage;
        bool backstageVisible, minimized;
        readonly List<KeyValuePair<Rectangle, object>> hits = new List<KeyValuePair<Rectangle, object>>();

        public Ribbon()
        {
            TabPages = new RibbonTabPageCollection(this);
            QuickAccessToolbarControls.Changed = () =>
            {
                foreach (var c in QuickAccessToolbarControls)
                {
                    c.EnabledChanged -= QuickAccessChanged;
                    c.EnabledChanged += QuickAccessChanged;
                    c.TextChanged -= QuickAccessChanged;
                    c.TextChanged += QuickAccessChanged;
                }
                Invalidate();
            };
            SetStyle(ControlStyles.StandardDoubleClick, true);
            Dock = DockStyle.Top;
            BackColor = Draw.Strip;
        }

        protected override Size DefaultSize => new Size(800, StripHeight + RibbonTabPage.PageHeight);

        void QuickAccessChanged(object sender, EventArgs e) { Invalidate(); }

        public RibbonTabPageCollection TabPages { get; }
        public ControlList QuickAccessToolbarControls { get; } = new ControlList();
        public string ApplicationButtonText { get; set; } = "File";
        public RibbonApplicationButtonStyle ApplicationButtonStyle { get; set; }
        public bool AllowRibbonContextMenu { get; set; }
        public bool QuickAccessToolbarCustomizationDialogEnabled { get; set; }
        public bool QuickAccessToolbarCustomizationEnabled { get; set; }
        public bool QuickAccessToolbarDropDownVisible { get; set; }
        public QuickAccessToolbarPlacementMode QuickAccessToolbarPlacementMode { get; set; }
        public bool UseVisualThemeForBackground { get; set; }
        public bool UseVisualThemeForForeground { get; set; }

        public event EventHandler MinimizedChanged;

        /// <summary>Only the tab headers show; a double click on a header switches it.</summary>
        public bool Minimized
        {
            get { return minimized; }
            set
            {
                if (minimized == value) return;
                minimized = value;
                if (current != null) current.Visible = !value;
                Height = RibbonHeight;
                MinimizedChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        int RibbonHeight => StripHeight + (minimized ? 0 : RibbonTabPage.PageHeight);

        public RibbonTabPage CurrentTabPage
        {
            get { return current; }
            set
            {
                if (value == current) return;
                if (current != null && current.Parent == this) Controls.Remove(current);
                current = value;
                if (current != null)
                {
                    current.Visible = !minimized;
                    current.SetBounds(0, StripHeight, Width, RibbonTabPage.PageHeight);
                    Controls.Add(current);
                }
                Invalidate();
            }
        }

        public BackstageView BackstageView
        {
            get { return backstage; }
            set
            {
                backstage = value;
                if (value != null) { value.Ribbon = this; value.Visible = backstageVisible; }
            }
        }

        /// <summary>Shows the backstage view over the window, under the ribbon.</summary>
        public bool BackstageViewVisible
        {
            get { return backstageVisible; }
            set
            {
                backstageVisible = value;
                if (backstage != null)
                {
                    if (value) { backstage.Dock = DockStyle.Fill; backstage.BringToFront(); }
                    backstage.Visible = value;
                }
                Invalidate();
            }
        }

        public void SetGalleryItemHeightMeasurementMode(Gallery gallery, GalleryItemHeightMeasurementMode mode)
        {
            gallery.ItemHeightMeasurementMode = mode;
        }

        internal void PageAdded(RibbonTabPage page)
        {
            if (current == null && page.ShownAsTab) CurrentTabPage = page;
            Invalidate();
        }

        internal void PageRemoved(RibbonTabPage page)
        {
            if (page == current) SelectFirstVisible();
            Invalidate();
        }

        internal void SelectFirstVisible()
        {
            RibbonTabPage next = null;
            foreach (var p in TabPages)
                if (p != current && p.ShownAsTab) { next = p; break; }
            if (current != null && !TabPages.Contains(current)) { if (current.Parent == this) Controls.Remove(current); current = null; }
            CurrentTabPage = next;
        }

        protected override void SetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified)
        {
            base.SetBoundsCore(x, y, width, RibbonHeight, specified);
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            if (current != null) current.SetBounds(0, StripHeight, Width, RibbonTabPage.PageHeight);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            var g = e.Graphics;
            hits.Clear();
            using (var b = new SolidBrush(BackColor)) g.FillRectangle(b, 0, 0, Width, StripHeight);
            int x = 2;
            string app = ApplicationButtonText ?? "";
            int w = TextRenderer.MeasureText(app, Font).Width + 20;
            var r = new Rectangle(x, 2, w, StripHeight - 2);
            using (var b = new SolidBrush(backstageVisible ? Draw.Down : Draw.App)) g.FillRectangle(b, r);
            TextRenderer.DrawText(g, app, Font, r, Color.White, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
            hits.Add(new KeyValuePair<Rectangle, object>(r, this));
            x += w + 4;
            foreach (var p in TabPages)
            {
                if (!p.ShownAsTab) continue;
                w = TextRenderer.MeasureText(p.Text ?? "", Font).Width + 16;
                r = new Rectangle(x, 3, w, StripHeight - 3);
                if (p == current && !minimized)
                {
                    g.FillRectangle(Brushes.White, r);
                    using (var pen = new Pen(Draw.Line)) g.DrawRectangle(pen, r.X, r.Y, r.Width - 1, r.Height);
                }
                TextRenderer.DrawText(g, p.Text ?? "", Font, r, SystemColors.ControlText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
                hits.Add(new KeyValuePair<Rectangle, object>(r, p));
                x += w + 2;
            }
            // Quick access buttons: their text at the right end of the strip.
            int qx = Width - 4;
            for (int i = QuickAccessToolbarControls.Count - 1; i >= 0; i--)
            {
                var c = QuickAccessToolbarControls[i];
                w = TextRenderer.MeasureText(c.Text ?? "", Font).Width + 10;
                qx -= w;
                if (qx < x) break;
                r = new Rectangle(qx, 3, w, StripHeight - 5);
                using (var pen = new Pen(Draw.Line)) g.DrawRectangle(pen, r.X, r.Y, r.Width - 1, r.Height - 1);
                TextRenderer.DrawText(g, c.Text ?? "", Font, r, c.Enabled ? SystemColors.ControlText : SystemColors.GrayText,
                                      TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
                hits.Add(new KeyValuePair<Rectangle, object>(r, c));
                qx -= 2;
            }
            base.OnPaint(e);
        }

        object HitTest(Point p)
        {
            foreach (var h in hits) if (h.Key.Contains(p)) return h.Value;
            return null;
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Button != MouseButtons.Left) return;
            object hit = HitTest(e.Location);
            if (hit == this) BackstageViewVisible = !backstageVisible;
            else if (hit is RibbonTabPage page) { BackstageViewVisible = false; CurrentTabPage = page; }
            else if (hit is Button b) b.PerformClick();
            else if (hit is Gallery gal && gal.Enabled) gal.OpenPopup(this, e.Location);
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            if (HitTest(e.Location) is RibbonTabPage) Minimized = !minimized;
        }
    }

    public class RibbonTabPage : Control
    {
        internal const int PageHeight = 93;

        public RibbonTabPage() { BackColor = Draw.Panel; }

        internal Ribbon Ribbon { get; set; }

        /// <summary>The tab header shows while the page's own Visible is set.</summary>
        internal bool ShownAsTab => ownVisible;
        bool ownVisible = true;

        protected override void SetVisibleCore(bool value)
        {
            // The ribbon hides the page itself only when minimized; any other hide is the page's own.
            if (Ribbon == null || !Ribbon.Minimized || Ribbon.CurrentTabPage != this) ownVisible = value;
            base.SetVisibleCore(value);
            if (Ribbon != null)
            {
                if (!ownVisible && Ribbon.CurrentTabPage == this) Ribbon.SelectFirstVisible();
                Ribbon.Invalidate();
            }
        }

        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); Ribbon?.Invalidate(); }

        protected override void SetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified)
        {
            // On the ribbon the page always sits under the tab strip, across the ribbon.
            if (Ribbon != null && Parent == Ribbon) { x = 0; y = Ribbon.StripHeight; width = Ribbon.Width; height = PageHeight; }
            base.SetBoundsCore(x, y, width, height, specified);
        }

        protected override void OnVisibleChanged(EventArgs e) { base.OnVisibleChanged(e); if (Visible) PerformLayout(); }

        /// <summary>Kept only: the page always takes the ribbon's width and scrolls when its groups need more.</summary>
        public override Size MinimumSize { get; set; }

        int scroll;
        ScrollArrow left, right;

        internal void ScrollBy(int dx)
        {
            scroll = Math.Max(0, scroll + dx);
            PerformLayout();
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            if (!Visible) return;
            int total = 3;
            foreach (System.Windows.Forms.Control c in Controls)
                if (c.Visible && !(c is ScrollArrow)) total += c.Width + 2;
            if (total <= Width) scroll = 0;
            else scroll = Math.Min(scroll, total - Width + 16);
            int x = 3 - scroll;
            foreach (System.Windows.Forms.Control c in Controls)
            {
                if (!c.Visible || c is ScrollArrow) continue;
                c.Location = new Point(x, 1);
                x += c.Width + 2;
            }
            if (left == null && total > Width)
            {
                left = new ScrollArrow(this, -1);
                right = new ScrollArrow(this, 1);
                Controls.Add(left);
                Controls.Add(right);
            }
            if (left != null)
            {
                left.SetBounds(0, 1, 14, Height - 4);
                right.SetBounds(Width - 14, 1, 14, Height - 4);
                left.Visible = scroll > 0;
                right.Visible = total - scroll > Width;
                left.BringToFront();
                right.BringToFront();
            }
        }

        /// <summary>Moves the groups of a page wider than the ribbon by a click.</summary>
        sealed class ScrollArrow : Control
        {
            readonly RibbonTabPage page;
            readonly int direction;

            internal ScrollArrow(RibbonTabPage page, int direction) { this.page = page; this.direction = direction; BackColor = Draw.Strip; }

            protected override void OnClick(EventArgs e) { base.OnClick(e); page.ScrollBy(direction * 300); }

            protected override void OnPaint(PaintEventArgs e)
            {
                int cx = Width / 2, cy = Height / 2;
                var pts = direction < 0
                    ? new[] { new Point(cx + 3, cy - 5), new Point(cx + 3, cy + 5), new Point(cx - 2, cy) }
                    : new[] { new Point(cx - 2, cy - 5), new Point(cx - 2, cy + 5), new Point(cx + 3, cy) };
                e.Graphics.FillPolygon(Brushes.Black, pts);
                base.OnPaint(e);
            }
        }
    }

    public class RibbonGroup : Control
    {
        internal const int RowHeight = 22, Rows = 3, ContentHeight = RowHeight * Rows, Top = 3, CaptionHeight = 18;
        readonly Dictionary<System.Windows.Forms.Control, Keys> shortcuts = new Dictionary<System.Windows.Forms.Control, Keys>();
        readonly Dictionary<System.Windows.Forms.Control, string> layoutGroups = new Dictionary<System.Windows.Forms.Control, string>();

        public RibbonGroup() { BackColor = Draw.Panel; }

        protected override Size DefaultSize => new Size(60, Top + ContentHeight + 2 + CaptionHeight);

        public bool DialogLauncherButtonVisible { get; set; } = true;
        public bool DialogLauncherButtonEnabled { get; set; } = true;
        public List<string> InformativenessExcludedLevels { get; } = new List<string>();

        public void SetShortcutKeys(System.Windows.Forms.Control control, Keys keys) { shortcuts[control] = keys; }

        /// <summary>Controls with the same layout group name sit side by side in one row.</summary>
        public void SetLayoutGroupName(System.Windows.Forms.Control control, string name)
        {
            layoutGroups[control] = name;
            PerformLayout();
        }

        protected override void OnVisibleChanged(EventArgs e) { base.OnVisibleChanged(e); if (Visible) PerformLayout(); }
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); PerformLayout(); }
        protected override void OnControlAdded(ControlEventArgs e) { base.OnControlAdded(e); if (e.Control is Button b) b.Large = false; }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            if (!Visible) return;
            int x = 4, colX = 4, colW = 0, row = 0, rowX = 0;
            string lastGroup = null;
            foreach (System.Windows.Forms.Control c in Controls)
            {
                if (!c.Visible) continue;
                layoutGroups.TryGetValue(c, out string lg);
                if (c is Separator)
                {
                    x = CloseColumn(x, colX, colW, row);
                    c.SetBounds(x, Top, 6, ContentHeight);
                    x += 8; colX = x; colW = 0; row = 0; lastGroup = null;
                    continue;
                }
                Size large = LargeSize(c, lg);
                if (!large.IsEmpty)
                {
                    x = CloseColumn(x, colX, colW, row);
                    c.SetBounds(x, Top, large.Width, large.Height);
                    x += large.Width + 2; colX = x; colW = 0; row = 0; lastGroup = null;
                    continue;
                }
                Size s = SmallSize(c);
                int dy = Math.Max(0, (RowHeight - s.Height) / 2);
                if (lg != null && lg == lastGroup && row > 0)
                {
                    c.SetBounds(rowX, Top + (row - 1) * RowHeight + dy, s.Width, s.Height);
                    rowX += s.Width;
                }
                else
                {
                    if (row == Rows) { x = CloseColumn(x, colX, colW, row); colX = x; colW = 0; row = 0; }
                    c.SetBounds(colX, Top + row * RowHeight + dy, s.Width, s.Height);
                    rowX = colX + s.Width;
                    row++;
                }
                colW = Math.Max(colW, rowX - colX);
                lastGroup = lg;
            }
            x = CloseColumn(x, colX, colW, row);
            int width = Math.Max(x + 2, TextRenderer.MeasureText(Text ?? "", Font).Width + 12);
            Size = new Size(width, Top + ContentHeight + 2 + CaptionHeight);
        }

        static int CloseColumn(int x, int colX, int colW, int row) => row > 0 ? colX + colW + 4 : x;

        Size LargeSize(System.Windows.Forms.Control c, string layoutGroup)
        {
            if (c is Button b)
            {
                b.Large = !b.IsSmallLevel && layoutGroup == null;
                return b.Large ? b.MeasureButton() : Size.Empty;
            }
            if (c is Gallery g) return g.MeasureInRibbon();
            if (c is System.Windows.Forms.Panel || c.Height > RowHeight * 2)
                return new Size(c.Width, Math.Min(c.Height, ContentHeight));
            return Size.Empty;
        }

        static Size SmallSize(System.Windows.Forms.Control c)
        {
            if (c is Button b) return b.MeasureButton();
            if (c is System.Windows.Forms.Label l)
                return new Size(TextRenderer.MeasureText(l.Text ?? "", l.Font).Width + 6, RowHeight);
            if (c is System.Windows.Forms.CheckBox cb)
                return new Size(TextRenderer.MeasureText(cb.Text ?? "", cb.Font).Width + 24, RowHeight);
            return new Size(c.Width, Math.Min(c.Height, RowHeight));
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            var g = e.Graphics;
            int cy = Height - CaptionHeight;
            TextRenderer.DrawText(g, Text ?? "", Font, new Rectangle(0, cy, Width, CaptionHeight), SystemColors.GrayText,
                                  TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
            using (var p = new Pen(Draw.Line)) g.DrawLine(p, Width - 1, 3, Width - 1, Height - 4);
            base.OnPaint(e);
        }
    }
}
