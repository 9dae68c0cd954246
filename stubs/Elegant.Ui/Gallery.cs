// Stand-in for Elegant.Ui (outside code not available here): galleries. A gallery shows its
// items in a grid (inline, one row in the ribbon, or all of them in its popup, under their
// categories); a click on an item selects it (SelectedItemChanged) and raises ItemClick. Items
// are drawn through DrawItem when the code handles it.
using System;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Windows.Forms;

namespace Elegant.Ui
{
    public class GalleryItem
    {
        public GalleryItem(Image image, string tooltipText, string categoryName)
        {
            Image = image;
            TooltipText = tooltipText;
            CategoryName = categoryName;
        }

        public Image Image { get; set; }
        public string TooltipText { get; set; }
        public string CategoryName { get; set; }
        public object Data { get; set; }
    }

    public class GalleryItemCategory
    {
        public GalleryItemCategory(string name, string text, bool visible) : this(name, text, visible, true) { }

        public GalleryItemCategory(string name, string text, bool visible, bool headerVisible)
        {
            Name = name;
            Text = text;
            Visible = visible;
            HeaderVisible = headerVisible;
        }

        public string Name { get; }
        public string Text { get; }
        public bool Visible { get; set; }
        public bool HeaderVisible { get; set; }
    }

    public class GalleryItemCollection : Collection<GalleryItem>
    {
        internal Action Changed;
        protected override void InsertItem(int index, GalleryItem item) { base.InsertItem(index, item); Changed?.Invoke(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(); }
    }

    public class GalleryItemCategoryCollection : Collection<GalleryItemCategory> { }

    public class GalleryDrawItemEventArgs : EventArgs
    {
        internal GalleryDrawItemEventArgs(Graphics g, GalleryItem item, Rectangle bounds)
        {
            Graphics = g;
            Item = item;
            Bounds = bounds;
            RelativeBounds = bounds;
        }

        public Graphics Graphics { get; }
        public GalleryItem Item { get; }
        /// <summary>The item's cell on the drawing surface.</summary>
        public Rectangle Bounds { get; }
        /// <summary>The same cell (the surface is not moved for the item).</summary>
        public Rectangle RelativeBounds { get; }
    }

    public class GalleryItemClickEventArgs : EventArgs
    {
        internal GalleryItemClickEventArgs(GalleryItem item) { Item = item; }
        public GalleryItem Item { get; }
    }

    public class GallerySelectedItemChangedEventArgs : EventArgs { }

    public class Gallery : Control
    {
        GalleryItem selected;
        int firstRow;
        GalleryItem hot;

        public Gallery()
        {
            SetStyle(ControlStyles.StandardClick, false);
            Items.Changed = InvalidateItems;
            TabStop = false;
        }

        public GalleryItemCollection Items { get; } = new GalleryItemCollection();
        public GalleryItemCategoryCollection ItemCategories { get; } = new GalleryItemCategoryCollection();
        public PopupMenu Popup { get; } = new PopupMenu();
        public int ItemWidth { get; set; } = 64;
        public int ItemHeight { get; set; } = 48;
        public int MaximumItemsInRowCount { get; set; } = 3;
        public int MinimumItemsInRowCount { get; set; } = 1;
        public int PopupMaximumItemsInRowCount { get; set; } = 4;
        public int PopupMinimumItemsInRowCount { get; set; } = 1;
        public GalleryItemDrawMode ItemDrawMode { get; set; }
        public GalleryInteractionMode InteractionMode { get; set; }
        public ContentAlignment ImageAlign { get; set; }
        public TextImageRelation TextImageRelation { get; set; }
        internal GalleryItemHeightMeasurementMode ItemHeightMeasurementMode { get; set; }

        public event EventHandler<GalleryDrawItemEventArgs> DrawItem;
        public event EventHandler<GalleryItemClickEventArgs> ItemClick;
        public event EventHandler<GallerySelectedItemChangedEventArgs> SelectedItemChanged;

        public GalleryItem SelectedItem
        {
            get { return selected; }
            set
            {
                if (selected == value) return;
                selected = value;
                InvalidateItems();
                SelectedItemChanged?.Invoke(this, new GallerySelectedItemChangedEventArgs());
            }
        }

        /// <summary>Shown as a drop-down button that opens the item popup, instead of an inline row.</summary>
        bool IsDropDown => (InformativenessFixedLevel ?? "").Contains("DropDown");

        int InlineColumns => Math.Max(1, MaximumItemsInRowCount);

        public void EnsureItemVisible(GalleryItem item)
        {
            int i = Items.IndexOf(item);
            if (i >= 0) firstRow = i / InlineColumns;
            Invalidate();
        }

        public void InvalidateItems()
        {
            if (firstRow * InlineColumns >= Items.Count) firstRow = 0;
            Invalidate();
            if (Popup.IsOpen) openView?.Invalidate();
        }

        internal Size MeasureInRibbon()
        {
            if (IsDropDown)
            {
                int w = TextRenderer.MeasureText(Text ?? "", Font).Width;
                return new Size(Math.Max(44, w + 12), RibbonGroup.ContentHeight);
            }
            return new Size(InlineColumns * ItemWidth + 16, Math.Min(ItemHeight + 2, RibbonGroup.ContentHeight));
        }

        public override Size GetPreferredSize(Size proposedSize) => MeasureInRibbon();

        /// <summary>Draws one item: the selection mark, then DrawItem (or the image and text).</summary>
        internal void PaintItem(Graphics g, GalleryItem item, Rectangle cell, bool isHot)
        {
            var state = g.Save();
            g.SetClip(cell);
            Draw.Face(g, cell, isHot && Enabled, false, item == selected);
            if (DrawItem != null)
                DrawItem(this, new GalleryDrawItemEventArgs(g, item, cell));
            else
            {
                if (item.Image != null)
                    Draw.Image(g, item.Image, new Rectangle(cell.X + (cell.Width - 32) / 2, cell.Y + 3, 32, 32), Enabled);
                Draw.Text(g, item.TooltipText, Font, new Rectangle(cell.X + 2, cell.Y + (item.Image != null ? 37 : 2), cell.Width - 4, cell.Height - 39),
                          Enabled, TextFormatFlags.HorizontalCenter | TextFormatFlags.WordBreak);
            }
            g.Restore(state);
        }

        Rectangle InlineCell(int index)
        {
            int col = index - firstRow * InlineColumns;
            return new Rectangle(col * ItemWidth, 1, ItemWidth, Height - 2);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            var g = e.Graphics;
            if (IsDropDown)
            {
                Draw.Face(g, ClientRectangle, MouseOver && Enabled, Popup.IsOpen, false);
                Image img = DefaultLargeImage;
                if (img != null) Draw.Image(g, img, new Rectangle((Width - 32) / 2, 3, 32, 32), Enabled);
                Draw.Text(g, Text, Font, new Rectangle(1, 37, Width - 2, Height - 46), Enabled, TextFormatFlags.HorizontalCenter | TextFormatFlags.WordBreak);
                Draw.Arrow(g, Width / 2, Height - 6, Enabled);
            }
            else
            {
                using (var b = new SolidBrush(SystemColors.Window)) g.FillRectangle(b, 0, 0, Width - 14, Height);
                int start = firstRow * InlineColumns;
                for (int i = start; i < Math.Min(Items.Count, start + InlineColumns); i++)
                    PaintItem(g, Items[i], InlineCell(i), Items[i] == hot);
                using (var p = new Pen(Draw.Line))
                {
                    g.DrawRectangle(p, 0, 0, Width - 1, Height - 1);
                    g.DrawLine(p, Width - 14, 0, Width - 14, Height);
                    g.DrawLine(p, Width - 14, Height / 3, Width, Height / 3);
                    g.DrawLine(p, Width - 14, Height * 2 / 3, Width, Height * 2 / 3);
                }
                Draw.Arrow(g, Width - 7, Height / 6, Enabled, true);    // previous row
                Draw.Arrow(g, Width - 7, Height / 2, Enabled);          // next row
                Draw.Arrow(g, Width - 7, Height * 5 / 6, Enabled);      // open the popup
            }
            base.OnPaint(e);
        }

        GalleryItem InlineItemAt(Point p)
        {
            if (IsDropDown || p.X >= Width - 14) return null;
            int start = firstRow * InlineColumns;
            for (int i = start; i < Math.Min(Items.Count, start + InlineColumns); i++)
                if (InlineCell(i).Contains(p)) return Items[i];
            return null;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            var h = InlineItemAt(e.Location);
            if (h != hot) { hot = h; Invalidate(); }
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            if (hot != null) { hot = null; Invalidate(); }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (e.Button != MouseButtons.Left || !Enabled || !ClientRectangle.Contains(e.Location)) return;
            OnClick(EventArgs.Empty);
            if (IsDropDown) { OpenPopup(this, new Point(0, Height)); return; }
            if (e.X >= Width - 14)
            {
                int rows = (Items.Count + InlineColumns - 1) / InlineColumns;
                if (e.Y < Height / 3) firstRow = Math.Max(0, firstRow - 1);
                else if (e.Y < Height * 2 / 3) firstRow = Math.Min(Math.Max(0, rows - 1), firstRow + 1);
                else OpenPopup(this, new Point(0, Height));
                Invalidate();
                return;
            }
            var item = InlineItemAt(e.Location);
            if (item != null) PickItem(item);
        }

        /// <summary>Selects the item and raises ItemClick, as a click on it does; closes the popup.</summary>
        public void PerformItemClick(GalleryItem item)
        {
            if (Enabled && item != null) PickItem(item);
        }

        void PickItem(GalleryItem item)
        {
            Popup.Hide(false);
            SelectedItem = item;
            ItemClick?.Invoke(this, new GalleryItemClickEventArgs(item));
        }

        GalleryView openView;

        /// <summary>Opens the popup with every item (grouped by category), then the popup's own items.</summary>
        internal void OpenPopup(System.Windows.Forms.Control owner, Point at)
        {
            openView = new GalleryView(this);
            Popup.Show(owner, at, openView);
            Invalidate();
        }

        /// <summary>The item grid shown in the popup.</summary>
        sealed class GalleryView : System.Windows.Forms.Control
        {
            readonly Gallery gallery;
            GalleryItem hotItem;

            internal GalleryView(Gallery gallery)
            {
                this.gallery = gallery;
                SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer, true);
                BackColor = SystemColors.Window;
                Font = gallery.Font;
                int cols = Columns;
                int h = 0;
                Walk((item, cell) => h = Math.Max(h, cell.Bottom), (cat, r) => h = Math.Max(h, r.Bottom));
                Size = new Size(cols * gallery.ItemWidth, Math.Max(h, 20));
            }

            int Columns => Math.Max(1, Math.Min(Math.Max(gallery.PopupMaximumItemsInRowCount, gallery.PopupMinimumItemsInRowCount),
                                                Math.Max(gallery.Items.Count, gallery.PopupMinimumItemsInRowCount)));

            /// <summary>Visits each shown item cell and category header, in order.</summary>
            void Walk(Action<GalleryItem, Rectangle> onItem, Action<GalleryItemCategory, Rectangle> onHeader)
            {
                int cols = Columns, y = 0, w = gallery.ItemWidth, h = gallery.ItemHeight;
                var done = new System.Collections.Generic.HashSet<GalleryItem>();
                void Section(Func<GalleryItem, bool> take)
                {
                    int col = 0;
                    foreach (var it in gallery.Items)
                    {
                        if (done.Contains(it) || !take(it)) continue;
                        done.Add(it);
                        onItem(it, new Rectangle(col * w, y, w, h));
                        if (++col == cols) { col = 0; y += h; }
                    }
                    if (col > 0) y += h;
                }
                foreach (var cat in gallery.ItemCategories)
                {
                    if (!cat.Visible) continue;
                    bool any = false;
                    foreach (var it in gallery.Items) if (it.CategoryName == cat.Name) { any = true; break; }
                    if (!any) continue;
                    if (cat.HeaderVisible) { onHeader(cat, new Rectangle(0, y, cols * w, 20)); y += 20; }
                    Section(it => it.CategoryName == cat.Name);
                }
                Section(it => true);
            }

            protected override void OnPaint(PaintEventArgs e)
            {
                var g = e.Graphics;
                Walk((item, cell) => gallery.PaintItem(g, item, cell, item == hotItem),
                     (cat, r) =>
                     {
                         using (var b = new SolidBrush(Draw.Strip)) g.FillRectangle(b, r);
                         TextRenderer.DrawText(g, cat.Text ?? "", Font, r, SystemColors.ControlText, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
                     });
                base.OnPaint(e);
            }

            GalleryItem ItemAt(Point p)
            {
                GalleryItem found = null;
                Walk((item, cell) => { if (cell.Contains(p)) found = item; }, (c, r) => { });
                return found;
            }

            protected override void OnMouseMove(MouseEventArgs e)
            {
                base.OnMouseMove(e);
                var h = ItemAt(e.Location);
                if (h != hotItem) { hotItem = h; Invalidate(); }
            }

            protected override void OnMouseUp(MouseEventArgs e)
            {
                base.OnMouseUp(e);
                var item = e.Button == MouseButtons.Left ? ItemAt(e.Location) : null;
                if (item != null && gallery.Enabled) gallery.PickItem(item);
            }
        }
    }
}
