// Stand-in for Elegant.Ui (outside code not available here): popup menus (a list of controls
// shown in a drop-down under the control that opens it), the application menu and its right
// pane. A click on a button of the menu raises its Click and closes the menu.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Elegant.Ui
{
    public class PopupMenu : Component, ISupportInitialize
    {
        ToolStripDropDown dropDown, closed;
        System.Windows.Forms.Control closedContent;
        System.Windows.Forms.Panel host;

        public PopupMenu() : this(null) { }

        public PopupMenu(IContainer container)
        {
            container?.Add(this);
        }

        /// <summary>The controls shown, top to bottom.</summary>
        public ControlList Items { get; } = new ControlList();

        public bool KeepPopupsWithOffsetPlacementWithinPlacementArea { get; set; }
        public PopupPlacementMode PlacementMode { get; set; }
        public Size Size { get; set; }

        public bool IsOpen => dropDown != null && dropDown.Visible;

        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>Closes the popup.</summary>
        public void Hide(bool unused)
        {
            dropDown?.Close();
        }

        /// <summary>Shows the items (after an optional content control) at a point of the owner.</summary>
        internal void Show(System.Windows.Forms.Control owner, Point location, System.Windows.Forms.Control content = null)
        {
            Hide(false);
            closed?.Dispose();
            closedContent?.Dispose();
            closed = null;
            closedContent = null;
            host = new System.Windows.Forms.Panel { BackColor = SystemColors.Window, AutoScroll = true, Font = owner.Font };
            int width = Math.Max(120, owner.Width);
            if (content != null) width = Math.Max(width, content.Width);
            foreach (System.Windows.Forms.Control c in Items)
                if (c is Button b) { b.Large = false; width = Math.Max(width, b.MeasureButton().Width); }
                else width = Math.Max(width, c.Width);

            int y = 0;
            if (content != null) { content.Location = Point.Empty; host.Controls.Add(content); y = content.Height; }
            foreach (System.Windows.Forms.Control c in Items)
            {
                int h = c is Separator ? 7 : c is Button ? 26 : c.Height;
                c.SetBounds(0, y, width, h);
                if (c is Button b) b.Click += ItemClicked;
                host.Controls.Add(c);
                y += h;
            }
            var screen = Screen.FromControl(owner).WorkingArea;
            host.Size = new Size(width + (y > screen.Height * 3 / 4 ? SystemInformation.VerticalScrollBarWidth : 0),
                                 Math.Max(8, Math.Min(y, screen.Height * 3 / 4)));

            dropDown = new ToolStripDropDown { AutoSize = true, Padding = Padding.Empty };
            var item = new ToolStripControlHost(host) { Margin = Padding.Empty, Padding = Padding.Empty, AutoSize = false, Size = host.Size };
            dropDown.Items.Add(item);
            var shown = dropDown;
            var shownHost = host;
            dropDown.Closed += (s, e) =>
            {
                // The item controls outlive the popup: they are taken out before it goes.
                foreach (System.Windows.Forms.Control c in Items)
                    if (c is Button b) b.Click -= ItemClicked;
                shownHost.Controls.Clear();
                if (dropDown == shown) dropDown = null;
                closed = shown;
                closedContent = content;
                (owner as System.Windows.Forms.Control)?.Invalidate();
            };
            dropDown.Show(owner, location);
        }

        void ItemClicked(object sender, EventArgs e)
        {
            if (sender is System.Windows.Forms.Control c && Items.Contains(c)) Hide(false);
        }
    }

    public class ApplicationMenu : PopupMenu
    {
        public ApplicationMenu() { }
        public ApplicationMenu(IContainer container) : base(container) { }

        public int ContentMinimumHeight { get; set; }
        public ControlImageSet ExitButtonImages { get; } = new ControlImageSet();
        public PopupMenuImageBoxMeasurementMode ImageBoxMeasurementMode { get; set; }
        public bool OptionsButtonVisible { get; set; }
        public int RightPaneWidth { get; set; }
    }

    public class ApplicationMenuRightPanePopupMenu : PopupMenu
    {
        public ApplicationMenuRightPanePopupMenu() { }
        public ApplicationMenuRightPanePopupMenu(IContainer container) : base(container) { }
    }
}
