// Stand-in for C1.Win.C1Command (outside code not available here): the holder that keeps a
// form's commands and their images, and saves/restores its layout as a small XML string (each
// named command with the number of times it was run).
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Xml.Linq;

namespace C1.Win.C1Command
{
    public class C1CommandHolder : Component, ISupportInitialize
    {
        public C1CommandHolder() { Commands = new C1Commands(this); }

        public C1Commands Commands { get; }
        public ImageList ImageList { get; set; }
        public Color ImageTransparentColor { get; set; } = Color.Empty;
        /// <summary>The form or control whose commands these are.</summary>
        public Control Owner { get; set; }
        public bool SmoothImages { get; set; }
        public bool AutoSaveLayout { get; set; }
        public UIStringsHolder UIStrings { get; } = new UIStringsHolder();

        /// <summary>XML of the named commands and their run counts; setting it restores the
        /// counts of the commands it names. Blank or unreadable text is ignored.</summary>
        public string Layout
        {
            get
            {
                XElement root = new XElement("layout");
                foreach (C1Command c in Commands)
                    if (c != null && !string.IsNullOrEmpty(c.Name))
                        root.Add(new XElement("command", new XAttribute("name", c.Name), new XAttribute("runcount", c.RunCount)));
                return root.ToString(SaveOptions.DisableFormatting);
            }
            set
            {
                string text = (value ?? "").Trim(' ', '\0', '\r', '\n', '\t');
                if (text.Length == 0) return;
                XElement root;
                try { root = XElement.Parse(text); }
                catch (System.Xml.XmlException) { return; }
                foreach (XElement e in root.Elements("command"))
                {
                    string name = (string)e.Attribute("name");
                    int count;
                    if (!int.TryParse((string)e.Attribute("runcount"), out count)) continue;
                    foreach (C1Command c in Commands)
                        if (c != null && c.Name == name) c.RunCount = count;
                }
            }
        }

        public void BeginInit() { }
        public void EndInit() { }

        /// <summary>The holder's user-interface strings, as set from the form's resources.</summary>
        public class UIStringsHolder
        {
            public string[] Content { get; set; }
        }
    }
}
