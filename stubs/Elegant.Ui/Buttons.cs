// Stand-in for Elegant.Ui (outside code not available here): buttons (plain, toggle, split,
// drop-down), separators, and the editors and labels placed in ribbon groups, as thin Windows
// Forms controls. A click raises Click and then runs the command named by CommandName.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace Elegant.Ui
{
    public class Button : Control
    {
        bool down;

        public Button()
        {
            SetStyle(ControlStyles.StandardClick, false);
            TabStop = false;
        }

        protected override Size DefaultSize => new Size(75, 23);

        public ContentAlignment TextAlign { get; set; } = ContentAlignment.MiddleCenter;
        public string DescriptionText { get; set; }

        /// <summary>Image above the text over the full group height (set by the layout).</summary>
        internal bool Large { get; set; }

        internal virtual bool Checked => false;
        internal virtual bool HasArrow => false;

        /// <summary>Raises Click (and runs the bound command) as a user's click does.</summary>
        public void PerformClick()
        {
            if (Enabled) OnClick(EventArgs.Empty);
        }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            ExecuteCommand();
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button == MouseButtons.Left && Enabled) { down = true; Invalidate(); }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (!down) return;
            down = false;
            Invalidate();
            if (e.Button == MouseButtons.Left && Enabled && ClientRectangle.Contains(e.Location)) ClickAt(e.Location);
        }

        /// <summary>What a left click at a point of the button does.</summary>
        internal virtual void ClickAt(Point p) { OnClick(EventArgs.Empty); }

        internal Size MeasureButton()
        {
            Size t = TextRenderer.MeasureText(Text ?? "", Font);
            int arrow = HasArrow ? 10 : 0;
            if (Large)
            {
                int w = t.Width;
                if (w > 56 && (Text ?? "").Contains(" ")) w = Math.Max(LongestWord(), (w + 1) / 2 + 8);
                return new Size(Math.Max(40, w + 10), RibbonGroup.ContentHeight);
            }
            int img = DefaultSmallImage != null ? 20 : 2;
            return new Size(img + t.Width + 8 + arrow, RibbonGroup.RowHeight);
        }

        int LongestWord()
        {
            int m = 0;
            foreach (var w in (Text ?? "").Split(' ')) m = Math.Max(m, TextRenderer.MeasureText(w, Font).Width);
            return m;
        }

        public override Size GetPreferredSize(Size proposedSize) => MeasureButton();

        protected override void OnPaint(PaintEventArgs e)
        {
            var g = e.Graphics;
            var r = ClientRectangle;
            Draw.Face(g, r, MouseOver && Enabled, down, Checked);
            if (Large)
            {
                Image img = DefaultLargeImage;
                if (img != null) Draw.Image(g, img, new Rectangle((r.Width - 32) / 2, 3, 32, 32), Enabled);
                var tr = new Rectangle(1, 37, r.Width - 2, r.Height - 38 - (HasArrow ? 8 : 0));
                Draw.Text(g, Text, Font, tr, Enabled, TextFormatFlags.HorizontalCenter | TextFormatFlags.Top | TextFormatFlags.WordBreak);
                if (HasArrow) Draw.Arrow(g, r.Width / 2, r.Height - 6, Enabled);
            }
            else
            {
                Image img = DefaultSmallImage;
                int x = 3;
                if (img != null) { Draw.Image(g, img, new Rectangle(3, (r.Height - 16) / 2, 16, 16), Enabled); x = 22; }
                int arrow = HasArrow ? 10 : 0;
                Draw.Text(g, Text, Font, new Rectangle(x, 0, r.Width - x - arrow - 2, r.Height), Enabled, TextFormatFlags.VerticalCenter);
                if (HasArrow) Draw.Arrow(g, r.Width - 7, r.Height / 2, Enabled);
            }
            base.OnPaint(e);
        }
    }

    /// <summary>A button that stays pressed; buttons sharing a RadioGroupName press one at a time.</summary>
    public class ToggleButton : Button
    {
        bool pressed;

        public string RadioGroupName { get; set; }

        public bool Pressed
        {
            get { return pressed; }
            set
            {
                if (pressed == value) return;
                pressed = value;
                Invalidate();
                if (value && !string.IsNullOrEmpty(RadioGroupName)) ReleaseOthers();
                PressedChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public event EventHandler PressedChanged;

        internal override bool Checked => pressed;

        void ReleaseOthers()
        {
            // Radio partners are looked for among the controls that share this button's parent.
            if (Parent == null) return;
            foreach (System.Windows.Forms.Control c in Parent.Controls)
                if (c != this && c is ToggleButton t && t.RadioGroupName == RadioGroupName) t.Pressed = false;
        }

        protected override void OnClick(EventArgs e)
        {
            // A pressed radio button stays pressed; any other toggle flips.
            if (!(pressed && !string.IsNullOrEmpty(RadioGroupName))) Pressed = !pressed;
            base.OnClick(e);
        }
    }

    /// <summary>A button whose arrow part opens Popup; the button part raises Click and ButtonClick.</summary>
    public class SplitButton : Button
    {
        public PopupMenu Popup { get; set; }
        public event EventHandler ButtonClick;

        internal override bool HasArrow => true;

        internal override void ClickAt(Point p)
        {
            bool onArrow = Large ? p.Y >= Height - 14 : p.X >= Width - 12;
            if (onArrow) ShowPopup();
            else OnClick(EventArgs.Empty);
        }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            ButtonClick?.Invoke(this, e);
        }

        /// <summary>Opens the popup below the button, as a click on the arrow does.</summary>
        public void ShowPopup() { Popup?.Show(this, new Point(0, Height)); }
    }

    /// <summary>A button that opens its Popup when clicked.</summary>
    public class DropDown : Button
    {
        public PopupMenu Popup { get; set; }
        public bool TogglePopupByClickWhenOpen { get; set; } = true;

        internal override bool HasArrow => true;

        internal override void ClickAt(Point p)
        {
            if (Popup != null && Popup.IsOpen)
            {
                if (TogglePopupByClickWhenOpen) Popup.Hide(false);
                return;
            }
            ExecuteCommand();
            Popup?.Show(this, new Point(0, Height));
        }
    }

    public class Separator : Control
    {
        public SeparatorOrientation Orientation { get; set; }

        protected override Size DefaultSize => new Size(6, RibbonGroup.ContentHeight);

        protected override void OnPaint(PaintEventArgs e)
        {
            using (var p = new Pen(Draw.Line))
            {
                if (Orientation == SeparatorOrientation.Vertical || Height > Width)
                    e.Graphics.DrawLine(p, Width / 2, 2, Width / 2, Height - 3);
                else
                    e.Graphics.DrawLine(p, 2, Height / 2, Width - 3, Height / 2);
            }
            base.OnPaint(e);
        }
    }

    public class Label : System.Windows.Forms.Label
    {
        public ContentAlignment TextAlignment
        {
            get { return TextAlign; }
            set { TextAlign = value; }
        }
    }

    /// <summary>
    /// A panel. Children the resources left all at one place (none positioned) are set out left
    /// to right so they stay readable.
    /// </summary>
    public class Panel : System.Windows.Forms.Panel
    {
        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            int n = 0;
            Point first = Point.Empty;
            bool same = true;
            foreach (System.Windows.Forms.Control c in Controls)
            {
                if (c.Dock != DockStyle.None) return;
                if (n++ == 0) first = c.Location;
                else if (c.Location != first) same = false;
            }
            if (n < 2 || !same) return;
            int x = 2, y = 2, rowH = 0;
            foreach (System.Windows.Forms.Control c in Controls)
            {
                Size s = c is System.Windows.Forms.Label l ? new Size(TextRenderer.MeasureText(l.Text ?? "", l.Font).Width + 4, 20) : c.Size;
                if (x > 2 && x + s.Width > ClientSize.Width) { x = 2; y += rowH + 2; rowH = 0; }
                c.SetBounds(x, y, s.Width, s.Height);
                x += s.Width + 4;
                rowH = Math.Max(rowH, s.Height);
            }
        }
    }

    public class CheckBox : System.Windows.Forms.CheckBox
    {
        public string Id { get; set; }
    }

    public class TextBox : System.Windows.Forms.TextBox
    {
        int editorWidth;
        public string Id { get; set; }

        /// <summary>Width of the text field, in pixels.</summary>
        public int TextEditorWidth
        {
            get { return editorWidth; }
            set { editorWidth = value; Width = Math.Max(value + 6, 30); }
        }
    }

    public class MaskedTextBox : System.Windows.Forms.MaskedTextBox
    {
        int editorWidth;
        public string Id { get; set; }

        public int TextEditorWidth
        {
            get { return editorWidth; }
            set { editorWidth = value; Width = Math.Max(value + 6, 30); }
        }
    }

    public class NumericUpDown : System.Windows.Forms.NumericUpDown
    {
        int editorWidth;
        public string Id { get; set; }
        public FontStyle BannerTextStyle { get; set; }

        /// <summary>Width of the number field; the spin buttons come on top, and 3 digits always fit.</summary>
        public int TextEditorWidth
        {
            get { return editorWidth; }
            set { editorWidth = value; Width = Math.Max(value + 20, 48); }
        }
    }

    /// <summary>Item drawing data of an owner-drawn combo box.</summary>
    public class DrawComboBoxItemEventArgs : EventArgs
    {
        readonly DrawItemEventArgs e;
        internal DrawComboBoxItemEventArgs(DrawItemEventArgs e) { this.e = e; }
        public Graphics Graphics => e.Graphics;
        public Rectangle Bounds => e.Bounds;
        public int ItemIndex => e.Index;
        public bool IsSelected => (e.State & DrawItemState.Selected) != 0;
        public void PaintNormalBackground() { e.Graphics.FillRectangle(SystemBrushes.Window, e.Bounds); }
        public void PaintSelectedBackground() { e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds); }
    }

    public class ComboBox : System.Windows.Forms.ComboBox
    {
        int editorWidth;
        public string Id { get; set; }

        /// <summary>False makes the list the only way to choose (no typing).</summary>
        public bool Editable
        {
            get { return DropDownStyle != ComboBoxStyle.DropDownList; }
            set { DropDownStyle = value ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList; }
        }

        public int TextEditorWidth
        {
            get { return editorWidth; }
            set { editorWidth = value; Width = Math.Max(value + 20, 40); }
        }

        /// <summary>Owner drawing of an item (DrawMode OwnerDrawFixed).</summary>
        public new event EventHandler<DrawComboBoxItemEventArgs> DrawItem;

        /// <summary>Raised when the box opens, closes, or the pointer or focus comes or goes.</summary>
        public event EventHandler<ControlStateChangedEventArgs> StateChanged;

        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            if (e.Index < 0) { e.DrawBackground(); return; }
            if (DrawItem != null) { DrawItem(this, new DrawComboBoxItemEventArgs(e)); return; }
            e.DrawBackground();
            TextRenderer.DrawText(e.Graphics, GetItemText(Items[e.Index]), e.Font, e.Bounds, e.ForeColor, TextFormatFlags.VerticalCenter);
        }

        void RaiseState() { StateChanged?.Invoke(this, new ControlStateChangedEventArgs()); }
        protected override void OnDropDownClosed(EventArgs e) { base.OnDropDownClosed(e); RaiseState(); }
        protected override void OnMouseEnter(EventArgs e) { base.OnMouseEnter(e); RaiseState(); }
        protected override void OnMouseLeave(EventArgs e) { base.OnMouseLeave(e); RaiseState(); }
        protected override void OnEnter(EventArgs e) { base.OnEnter(e); RaiseState(); }
        protected override void OnLeave(EventArgs e) { base.OnLeave(e); RaiseState(); }
    }
}
