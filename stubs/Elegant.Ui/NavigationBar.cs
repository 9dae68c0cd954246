// Stand-in for Elegant.Ui (outside code not available here): the grouped navigation bar (each
// group a title bar over its content), the items container (items as rows or as tiles) and the
// items themselves (buttons: a click raises Click).
using System;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Windows.Forms;

namespace Elegant.Ui
{
    public class NavigationBarItem : Button
    {
        bool pressed;

        /// <summary>Shown pressed; the code sets it back when its action ends.</summary>
        public bool Pressed
        {
            get { return pressed; }
            set { pressed = value; Invalidate(); }
        }

        internal override bool Checked => pressed;
    }

    public class NavigationBarItemCollection : Collection<NavigationBarItem>
    {
        readonly NavigationBarGroupItemsContainer owner;
        internal NavigationBarItemCollection(NavigationBarGroupItemsContainer owner) { this.owner = owner; }

        public void AddRange(NavigationBarItem[] items) { foreach (var i in items) Add(i); }

        protected override void InsertItem(int index, NavigationBarItem item)
        {
            base.InsertItem(index, item);
            owner.Controls.Add(item);
            owner.Controls.SetChildIndex(item, index);
            owner.PerformLayout();
        }

        protected override void RemoveItem(int index)
        {
            var item = this[index];
            base.RemoveItem(index);
            if (item.Parent == owner) owner.Controls.Remove(item);
            owner.PerformLayout();
        }

        protected override void ClearItems()
        {
            foreach (var item in this) if (item.Parent == owner) owner.Controls.Remove(item);
            base.ClearItems();
            owner.PerformLayout();
        }
    }

    public class NavigationBarGroupItemsContainer : Control
    {
        const int RowHeight = 24, TileWidth = 76, TileHeight = 62;

        public NavigationBarGroupItemsContainer()
        {
            Items = new NavigationBarItemCollection(this);
            BackColor = SystemColors.Window;
        }

        public NavigationBarItemCollection Items { get; }
        public GroupedNavigationBarItemDisplayMode ItemDisplayMode { get; set; }
        public GroupedNavigationBarItemActionMode ItemActionMode { get; set; }

        bool Tiles => ItemDisplayMode != GroupedNavigationBarItemDisplayMode.SmallImageWithText;

        /// <summary>Height the items need at a width.</summary>
        internal int HeightFor(int width)
        {
            int n = 0;
            foreach (var i in Items) if (OwnVisible(i)) n++;
            if (!Tiles) return n * RowHeight + 2;
            int cols = Math.Max(1, width / TileWidth);
            return (n + cols - 1) / cols * TileHeight + 2;
        }

        // Items are laid out while the bar may still be hidden, so their own flag is read.
        static bool OwnVisible(NavigationBarItem i) => i.OwnVisible;

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            int cols = Tiles ? Math.Max(1, Width / TileWidth) : 1, k = 0;
            int tileW = Tiles ? Width / cols : Width;
            foreach (var i in Items)
            {
                if (!OwnVisible(i)) continue;
                i.Large = Tiles;
                if (Tiles) i.SetBounds(k % cols * tileW, k / cols * TileHeight, tileW, TileHeight);
                else i.SetBounds(0, k * RowHeight, Width, RowHeight);
                k++;
            }
        }
    }

    /// <summary>A group of the bar: a title over a content control.</summary>
    public class NavigationBarGroup
    {
        string title;
        bool visible = true;
        System.Windows.Forms.Control content;

        internal GroupedNavigationBar Owner { get; set; }

        /// <summary>Content shown under the title; a click on the title folds or unfolds it.</summary>
        internal bool Expanded { get; set; } = true;

        public string Title
        {
            get { return title; }
            set { title = value; Owner?.Relayout(); }
        }

        public bool Visible
        {
            get { return visible; }
            set { visible = value; Owner?.Relayout(); }
        }

        public NavigationBarGroupContentSizeMode ContentSizeMode { get; set; }

        public System.Windows.Forms.Control ContentControl
        {
            get { return content; }
            set
            {
                if (content != null && Owner != null && content.Parent == Owner) Owner.Controls.Remove(content);
                content = value;
                if (content != null && Owner != null) Owner.Controls.Add(content);
                Owner?.Relayout();
            }
        }
    }

    public class NavigationBarGroupCollection : Collection<NavigationBarGroup>
    {
        readonly GroupedNavigationBar owner;
        internal NavigationBarGroupCollection(GroupedNavigationBar owner) { this.owner = owner; }

        public void AddRange(NavigationBarGroup[] groups) { foreach (var g in groups) Add(g); }

        protected override void InsertItem(int index, NavigationBarGroup item)
        {
            base.InsertItem(index, item);
            item.Owner = owner;
            if (item.ContentControl != null) owner.Controls.Add(item.ContentControl);
            owner.Relayout();
        }

        protected override void RemoveItem(int index)
        {
            Detach(this[index]);
            base.RemoveItem(index);
            owner.Relayout();
        }

        protected override void ClearItems()
        {
            foreach (var g in this) Detach(g);
            base.ClearItems();
            owner.Relayout();
        }

        void Detach(NavigationBarGroup g)
        {
            if (g.ContentControl != null && g.ContentControl.Parent == owner) owner.Controls.Remove(g.ContentControl);
            g.Owner = null;
        }
    }

    public class GroupedNavigationBar : Control
    {
        const int HeaderHeight = 22;

        public GroupedNavigationBar()
        {
            Groups = new NavigationBarGroupCollection(this);
            BackColor = Draw.Panel;
        }

        public NavigationBarGroupCollection Groups { get; }
        public bool CaptionVisible { get; set; }
        public GroupedNavigationBarBehaviorMode BehaviorMode { get; set; }
        public GroupedNavigationBarGroupHeaderImageMode GroupHeaderImageMode { get; set; }
        public GroupedNavigationBarItemActionMode ItemActionMode { get; set; }
        public GroupedNavigationBarItemDisplayMode ItemDisplayMode { get; set; }
        public NavigationBarCaptionMinimizeButtonDirection MinimizeButtonDirection { get; set; }
        public int VisibleOutlookGroupHeadersCount { get; set; }

        internal void Relayout() { PerformLayout(); Invalidate(); }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            int y = 0, w = ClientSize.Width;
            foreach (var g in Groups)
            {
                var c = g.ContentControl;
                if (!g.Visible) { if (c != null) c.Visible = false; continue; }
                y += HeaderHeight;
                if (c == null) continue;
                c.Visible = g.Expanded;
                if (!g.Expanded) continue;
                int h = c is NavigationBarGroupItemsContainer ic ? ic.HeightFor(w) : c.Height;
                c.SetBounds(0, y, w, h);
                y += h;
            }
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            int y = 0;
            foreach (var g in Groups)
            {
                if (!g.Visible) continue;
                var r = new Rectangle(0, y, Width, HeaderHeight);
                using (var b = new SolidBrush(Draw.Strip)) e.Graphics.FillRectangle(b, r);
                using (var p = new Pen(Draw.Line)) e.Graphics.DrawLine(p, 0, r.Bottom - 1, Width, r.Bottom - 1);
                using (var f = new Font(Font, FontStyle.Bold))
                    TextRenderer.DrawText(e.Graphics, g.Title ?? "", f, new Rectangle(6, y, Width - 6, HeaderHeight),
                                          SystemColors.ControlText, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                y += HeaderHeight + (g.ContentControl != null && g.Expanded ? g.ContentControl.Height : 0);
            }
            base.OnPaint(e);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            int y = 0;
            foreach (var g in Groups)
            {
                if (!g.Visible) continue;
                if (e.Y >= y && e.Y < y + HeaderHeight) { g.Expanded = !g.Expanded; Relayout(); return; }
                y += HeaderHeight + (g.ContentControl != null && g.Expanded ? g.ContentControl.Height : 0);
            }
        }
    }
}
