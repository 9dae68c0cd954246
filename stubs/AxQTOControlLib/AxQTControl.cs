// Stand-in for AxQTOControlLib (outside code not available here): the QuickTime ActiveX player
// hosted by the sound (002) and video (013) previews. A plain Windows Forms control that keeps
// what the code sets; no media is played.
using System.Windows.Forms;
using QTOControlLib;

namespace AxQTOControlLib
{
    public class AxQTControl : Control
    {
        /// <summary>The movie file or address; "" unloads it.</summary>
        public string URL { get; set; } = "";

        /// <summary>Set to "True" by 013 and to True by 002 (converted by VB).</summary>
        public string AutoPlay { get; set; } = "";

        public bool MovieControllerVisible { get; set; }

        public QTSizingModeEnum Sizing { get; set; }
    }
}
