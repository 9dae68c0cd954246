// Stand-in for AxShockwaveFlashObjects (outside code not available here): the Flash ActiveX
// player hosted by the sound preview (002). A plain Windows Forms control that keeps the movie
// each layer was given; nothing is played.
using System.Collections.Generic;
using System.Windows.Forms;

namespace AxShockwaveFlashObjects
{
    public class AxShockwaveFlash : Control
    {
        private readonly Dictionary<int, string> movies = new Dictionary<int, string>();

        /// <summary>Loads the movie at url (a path, possibly with a query string) into a layer.</summary>
        public void LoadMovie(int layer, string url)
        {
            movies[layer] = url;
        }
    }
}
