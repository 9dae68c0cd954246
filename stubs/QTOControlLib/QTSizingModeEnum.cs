// Stand-in for QTOControlLib (outside code not available here): the QuickTime control's type
// library. Only the sizing mode the sound (002) and video (013) previews set.
namespace QTOControlLib
{
    public enum QTSizingModeEnum
    {
        qtMovieFitsControl
    }
}
