// Stand-in for WebKit (outside code not available here): the browser control placed on a parent
// window by its handle (030's demo banner, 024's button preview). Windows Forms' WebBrowser does
// not load pages under Mono here, so this is a plain control: it takes its place and size on the
// parent, keeps the address and, for local files, the document text and title, and raises
// Navigated. It renders nothing and fetches nothing over the network, so it never has links to
// follow (Navigating) or a page height to report (OnPageHeightChanged).
using System;
using System.IO;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace WebKit
{
    public class WebKitBrowser : Control
    {
        public delegate void PageHeightChangedHandler(int height);

        /// <summary>Size applied by WebKitBrowser_Resize.</summary>
        public int m_Width;
        public int m_Height;

        /// <summary>Creates the browser width x height on the control whose handle is
        /// parentHwnd (left unplaced when no such control exists).</summary>
        public WebKitBrowser(int width, int height, int parentHwnd, bool reportPageHeight)
        {
            m_Width = width;
            m_Height = height;
            BackColor = System.Drawing.Color.White;
            WebKitBrowser_Resize();
            Control parent = parentHwnd == 0 ? null : Control.FromHandle(new IntPtr(parentHwnd));
            parent?.Controls.Add(this);
        }

        public bool AllowDownloads { get; set; }
        public bool AllowNewWindows { get; set; }
        public Uri Url { get; private set; }
        public string DocumentText { get; private set; } = "";
        public string DocumentTitle { get; private set; } = "";

#pragma warning disable CS0067 // raised by a real page only (see the top of the file)
        public event WebBrowserNavigatingEventHandler Navigating;
        public event PageHeightChangedHandler OnPageHeightChanged;
#pragma warning restore CS0067
        public event WebBrowserNavigatedEventHandler Navigated;

        public void WebKitBrowser_Resize() { Size = new System.Drawing.Size(m_Width, m_Height); }

        /// <summary>Goes to url: a local file is read; any other address keeps an empty
        /// document. Navigated follows.</summary>
        public void Navigate(string url)
        {
            Uri uri;
            if (!Uri.TryCreate(url, UriKind.Absolute, out uri)) return;
            Url = uri;
            string text = "";
            if (uri.IsFile)
            {
                string path = uri.LocalPath;
                if (!File.Exists(path) && path.StartsWith("//")) path = path.Substring(1);  // "file:////tmp/x"
                if (File.Exists(path)) text = File.ReadAllText(path);
            }
            DocumentText = text;
            Match title = Regex.Match(text, @"<title[^>]*>(.*?)</title>", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            DocumentTitle = title.Success ? title.Groups[1].Value.Trim() : "";
            Invalidate();
            Navigated?.Invoke(this, new WebBrowserNavigatedEventArgs(uri));
        }
    }
}
