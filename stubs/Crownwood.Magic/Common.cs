// Stand-in for Crownwood.Magic (outside code not available here): the visual style a docking
// manager is created with, the tab control it puts several docked contents into, and the popup
// menu it offers on its windows.
using System.Windows.Forms;

namespace Crownwood.Magic.Common
{
    public enum VisualStyle { IDE }
}

namespace Crownwood.Magic.Controls
{
    /// <summary>Tabs of the contents that share one docked window; tabs are at the bottom
    /// unless PositionTop is set.</summary>
    public class TabControl : System.Windows.Forms.TabControl
    {
        public TabControl() { Alignment = TabAlignment.Bottom; }

        public bool PositionTop
        {
            get { return Alignment == TabAlignment.Top; }
            set { Alignment = value ? TabAlignment.Top : TabAlignment.Bottom; }
        }
    }
}

namespace Crownwood.Magic.Menus
{
    /// <summary>The menu a docking window shows on a right click.</summary>
    public class PopupMenu : ContextMenuStrip { }
}
