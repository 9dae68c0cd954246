// Stand-in for Polestarsoft.HtmlCaptureNet (outside code not available here): the HTML page
// renderer behind LMSnap (017). Nothing is laid out or drawn: a snapshot is a blank, fully
// transparent 32-bit ARGB bitmap, and LMSnap's own colour-band logic runs on it.
using System;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;

namespace Polestarsoft.HtmlCaptureNet
{
    /// <summary>Outcome of a snapshot. LMSnap starts from 0, meaning no snapshot was taken.</summary>
    public enum Status
    {
        Ok = 1
    }

    public class SnapShooter : IDisposable
    {
        /// <summary>Size of the browser window the page is laid out in.</summary>
        public Size BrowserSize { get; set; }
        public bool ActiveXEnabled { get; set; }
        public bool JavaEnabled { get; set; }
        public bool UseCache { get; set; }
        /// <summary>Wait before the snapshot, in milliseconds.</summary>
        public int DelayTime { get; set; }
        public TraceLevel LogLevel { get; set; }
        public string RegCode { get; set; }

        /// <summary>The last snapshot; owned by this object until Dispose.</summary>
        public Image Image { get; private set; }

        /// <summary>
        /// Takes a snapshot of the page at url. A snapshot covers the whole page, not only the
        /// window; the pages LMSnap is given hold the object three times, one under the other (on
        /// red, green and blue), so the blank page is three window heights tall.
        /// </summary>
        public Status SnapUrl(string url)
        {
            int width = Math.Max(1, BrowserSize.Width);
            int height = Math.Max(1, BrowserSize.Height);
            Image?.Dispose();
            Image = new Bitmap(width, height * 3, PixelFormat.Format32bppArgb);
            return Status.Ok;
        }

        public void Dispose()
        {
            Image?.Dispose();
            Image = null;
        }
    }
}
