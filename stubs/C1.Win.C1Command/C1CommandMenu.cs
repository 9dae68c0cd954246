// Stand-in for C1.Win.C1Command (outside code not available here): menus of command links. A
// menu is itself a command (it can sit in another menu as a submenu); it raises Popup before it
// opens and is shown as a Windows Forms drop-down built from its CommandLinks.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1Command
{
    public class C1CommandMenu : C1Command
    {
        public C1CommandLinks CommandLinks { get; } = new C1CommandLinks();
        public Font Font { get; set; }

        /// <summary>Raised just before the menu opens, while its links may still be changed.</summary>
        public event EventHandler Popup;

        protected virtual void OnPopup(EventArgs e) { Popup?.Invoke(this, e); }

        internal void RaisePopup() { OnPopup(EventArgs.Empty); }

        /// <summary>Adds one item per visible link, with a separator before delimited links.</summary>
        internal void FillItems(ToolStripItemCollection items)
        {
            foreach (C1CommandLink link in CommandLinks)
            {
                if (link.Command != null && !link.Command.Visible) continue;
                if (link.Delimiter && items.Count > 0) items.Add(new ToolStripSeparator());
                items.Add(link.CreateItem());
            }
        }
    }

    public class C1ContextMenu : C1CommandMenu
    {
        private ContextMenuStrip _shown;

        /// <summary>Raises Popup, then shows the links as a context menu at pos (client
        /// coordinates of control).</summary>
        public void ShowContextMenu(Control control, Point pos)
        {
            RaisePopup();
            _shown?.Dispose();
            _shown = new ContextMenuStrip();
            if (Font != null) _shown.Font = Font;
            FillItems(_shown.Items);
            _shown.Show(control, pos);
        }
    }

    /// <summary>A submenu listing the MDI child windows of the holder's owner; a click activates
    /// the window.</summary>
    public class C1CommandMdiList : C1CommandMenu
    {
        protected override void OnPopup(EventArgs e)
        {
            CommandLinks.Clear();
            Form owner = Holder?.Owner as Form;
            Form parent = owner != null && owner.IsMdiChild ? owner.MdiParent : owner;
            if (parent != null && parent.IsMdiContainer)
            {
                foreach (Form child in parent.MdiChildren)
                {
                    Form target = child;
                    C1Command cmd = new C1Command { Text = child.Text, UserData = child, Checked = child == parent.ActiveMdiChild };
                    cmd.Click += (s, a) => target.Activate();
                    CommandLinks.Add(new C1CommandLink(cmd));
                }
            }
            base.OnPopup(e);
        }
    }
}
