// Stand-in for AxWMPLib (outside code not available here): the Windows Media Player ActiveX
// control hosted by the sound preview (002). A plain Windows Forms control that keeps the URL
// the code sets; nothing is played.
using System.Windows.Forms;

namespace AxWMPLib
{
    public class AxWindowsMediaPlayer : Control
    {
        /// <summary>The media file or address; "" unloads it.</summary>
        public string URL { get; set; } = "";
    }
}
