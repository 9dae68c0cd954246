// Stand-in for C1.Win.C1Command (outside code not available here): commands and the links that
// place them in menus. A command keeps its state (text, image, enabled, visible, checked, user
// data) and raises Click when one of its links or menu items is clicked.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1Command
{
    public delegate void ClickEventHandler(object sender, ClickEventArgs e);

    /// <summary>Arguments of a command's Click: the link that was clicked (Nothing when the
    /// command itself was invoked).</summary>
    public class ClickEventArgs : EventArgs
    {
        public ClickEventArgs(C1CommandLink callerLink) { CallerLink = callerLink; }
        public C1CommandLink CallerLink { get; }
    }

    [Flags]
    public enum ButtonLookFlags { Default = 0, Text = 1 }

    public class C1Command : Component
    {
        public string Name { get; set; } = "";
        public string Text { get; set; } = "";
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public bool Checked { get; set; }
        /// <summary>When set, each click flips Checked before the handlers run.</summary>
        public bool CheckAutoToggle { get; set; }
        /// <summary>Index into the holder's ImageList; -1 for none.</summary>
        public int ImageIndex { get; set; } = -1;
        public object UserData { get; set; }
        /// <summary>Times the command was clicked; kept in the holder's Layout.</summary>
        internal int RunCount;
        internal C1CommandHolder Holder;

        public event ClickEventHandler Click;

        /// <summary>Clicks the command as its menu item would (ignored while disabled).</summary>
        public void PerformClick() { OnClick(new ClickEventArgs(null)); }

        protected internal virtual void OnClick(ClickEventArgs e)
        {
            if (!Enabled) return;
            if (CheckAutoToggle) Checked = !Checked;
            RunCount++;
            Click?.Invoke(this, e);
        }

        internal Image GetImage()
        {
            ImageList list = Holder?.ImageList;
            if (list == null || ImageIndex < 0 || ImageIndex >= list.Images.Count) return null;
            Bitmap bmp = new Bitmap(list.Images[ImageIndex]);
            if (Holder.ImageTransparentColor != Color.Empty) bmp.MakeTransparent(Holder.ImageTransparentColor);
            return bmp;
        }
    }

    /// <summary>A command that hosts a control on a toolbar; in menus it acts as a plain command.</summary>
    public class C1CommandControl : C1Command { }

    /// <summary>One entry of a menu: shows its command (or its own text) and clicks it.</summary>
    public class C1CommandLink : Component
    {
        private string _text;

        public C1CommandLink() { }
        public C1CommandLink(C1Command command) { Command = command; }

        public C1Command Command { get; set; }
        /// <summary>The link's caption; the command's Text when none was set.</summary>
        public string Text
        {
            get { return string.IsNullOrEmpty(_text) ? (Command?.Text ?? "") : _text; }
            set { _text = value; }
        }
        public string ToolTipText { get; set; } = "";
        /// <summary>A separator is drawn before the link.</summary>
        public bool Delimiter { get; set; }
        public ButtonLookFlags ButtonLook { get; set; }
        /// <summary>Screen bounds of the link's item when it was last shown.</summary>
        public Rectangle Bounds { get; private set; }

        /// <summary>Clicks the link: its command's Click runs with this link as CallerLink.</summary>
        public void PerformClick() { Command?.OnClick(new ClickEventArgs(this)); }

        internal ToolStripItem CreateItem()
        {
            C1Command cmd = Command;
            ToolStripMenuItem item = new ToolStripMenuItem(Text);
            item.ToolTipText = ToolTipText;
            if (cmd != null)
            {
                item.Enabled = cmd.Enabled;
                item.Checked = cmd.Checked;
                item.Image = cmd.GetImage();
            }
            C1CommandMenu sub = cmd as C1CommandMenu;
            if (sub != null)
            {
                item.DropDownItems.Add(new ToolStripMenuItem());  // so the submenu arrow shows
                item.DropDownOpening += (s, e) =>
                {
                    sub.RaisePopup();
                    item.DropDownItems.Clear();
                    sub.FillItems(item.DropDownItems);
                };
            }
            item.Click += (s, e) =>
            {
                if (item.Owner != null) Bounds = new Rectangle(item.Owner.PointToScreen(item.Bounds.Location), item.Bounds.Size);
                PerformClick();
            };
            return item;
        }
    }

    public class C1CommandLinks : Collection<C1CommandLink> { }

    public class C1Commands : Collection<C1Command>
    {
        private readonly C1CommandHolder _holder;
        internal C1Commands(C1CommandHolder holder) { _holder = holder; }

        protected override void InsertItem(int index, C1Command item)
        {
            if (item != null) item.Holder = _holder;
            base.InsertItem(index, item);
        }
    }
}
