// Stand-in for Elegant.Ui (outside code not available here): the shared base control, images,
// commands bound by name, the list types, enums and event arguments the main window uses.
// Written from the callers; thin Windows Forms controls, no theming.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Elegant.Ui
{
    /// <summary>One image of a control for one state ("Normal").</summary>
    public class ControlImage
    {
        public ControlImage(string state, Image image) { State = state; Image = image; }
        public string State { get; }
        public Image Image { get; }
    }

    public class ControlImageCollection : List<ControlImage> { }

    /// <summary>The LargeImages / SmallImages property value: its Images list.</summary>
    public class ControlImageSet
    {
        public ControlImageCollection Images { get; } = new ControlImageCollection();

        internal Image Normal
        {
            get
            {
                foreach (var ci in Images)
                    if (ci.Image != null && ci.State == "Normal") return ci.Image;
                foreach (var ci in Images)
                    if (ci.Image != null) return ci.Image;
                return null;
            }
        }
    }

    /// <summary>A list of controls with AddRange; Changed runs after every change.</summary>
    public class ControlList : Collection<System.Windows.Forms.Control>
    {
        internal Action Changed;
        public void AddRange(System.Windows.Forms.Control[] controls) { foreach (var c in controls) Add(c); }
        protected override void InsertItem(int index, System.Windows.Forms.Control item) { base.InsertItem(index, item); Changed?.Invoke(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(); }
        protected override void SetItem(int index, System.Windows.Forms.Control item) { base.SetItem(index, item); Changed?.Invoke(); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(); }
    }

    /// <summary>
    /// A named command. Controls whose CommandName equals the name run Executed when clicked and
    /// follow Enabled.
    /// </summary>
    public class Command
    {
        static readonly Dictionary<string, Command> commands = new Dictionary<string, Command>();
        static readonly Dictionary<string, List<WeakReference>> bound = new Dictionary<string, List<WeakReference>>();
        bool enabled = true;

        public Command(string name)
        {
            Name = name;
            if (name != null) commands[name] = this;
        }

        public string Name { get; }

        public bool Enabled
        {
            get { return enabled; }
            set
            {
                enabled = value;
                foreach (var c in BoundControls(Name)) c.Enabled = value;
            }
        }

        public event EventHandler Executed;

        internal static void Bind(string name, System.Windows.Forms.Control c)
        {
            if (string.IsNullOrEmpty(name)) return;
            if (!bound.TryGetValue(name, out var list)) bound[name] = list = new List<WeakReference>();
            list.Add(new WeakReference(c));
            if (commands.TryGetValue(name, out var cmd) && !cmd.enabled) c.Enabled = false;
        }

        internal static void Unbind(string name, System.Windows.Forms.Control c)
        {
            if (!string.IsNullOrEmpty(name) && bound.TryGetValue(name, out var list))
                list.RemoveAll(w => !w.IsAlive || w.Target == c);
        }

        static List<System.Windows.Forms.Control> BoundControls(string name)
        {
            var result = new List<System.Windows.Forms.Control>();
            if (name != null && bound.TryGetValue(name, out var list))
            {
                list.RemoveAll(w => !w.IsAlive);
                foreach (var w in list) result.Add((System.Windows.Forms.Control)w.Target);
            }
            return result;
        }

        /// <summary>Runs the command bound to the name, the sender being the control used.</summary>
        internal static void Execute(string name, object sender)
        {
            if (string.IsNullOrEmpty(name)) return;
            if (commands.TryGetValue(name, out var cmd) && cmd.enabled)
                cmd.Executed?.Invoke(sender, EventArgs.Empty);
        }
    }

    /// <summary>Base of the suite's own controls: id, images, command binding, hover state.</summary>
    [DesignerCategory("Code")]
    public class Control : System.Windows.Forms.Control, ISupportInitialize
    {
        string commandName;
        Image defaultLargeImage;
        bool mouseOver;

        public Control()
        {
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer |
                     ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor, true);
            SetStyle(ControlStyles.StandardDoubleClick, false);
        }

        public string Id { get; set; }
        public string KeyTip { get; set; }
        public string InformativenessFixedLevel { get; set; }
        public string InformativenessMinimumLevel { get; set; }
        public string InformativenessMaximumLevel { get; set; }
        public ControlImageSet LargeImages { get; } = new ControlImageSet();
        public ControlImageSet SmallImages { get; } = new ControlImageSet();

        public Image DefaultLargeImage
        {
            get { return defaultLargeImage ?? LargeImages.Normal ?? SmallImages.Normal; }
            set { defaultLargeImage = value; Invalidate(); }
        }

        internal Image DefaultSmallImage => SmallImages.Normal ?? defaultLargeImage ?? LargeImages.Normal;

        public string CommandName
        {
            get { return commandName; }
            set
            {
                Command.Unbind(commandName, this);
                commandName = value;
                Command.Bind(value, this);
            }
        }

        /// <summary>The control's own Visible setting, whatever its parents show.</summary>
        internal bool OwnVisible { get; private set; } = true;

        protected override void SetVisibleCore(bool value)
        {
            OwnVisible = value;
            base.SetVisibleCore(value);
        }

        /// <summary>True while the pointer is over the control.</summary>
        public bool MouseOver => mouseOver;

        public event EventHandler MouseOverChanged;

        /// <summary>Set by the ribbon group a button sits in: small buttons take one row.</summary>
        internal bool IsSmallLevel
        {
            get
            {
                string level = InformativenessFixedLevel ?? InformativenessMaximumLevel ?? "";
                return level.EndsWith(":SmallImageWithText") || level.EndsWith(":SmallImage");
            }
        }

        protected override void OnMouseEnter(EventArgs e)
        {
            base.OnMouseEnter(e);
            SetMouseOver(true);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            SetMouseOver(false);
        }

        void SetMouseOver(bool value)
        {
            if (mouseOver == value) return;
            mouseOver = value;
            Invalidate();
            MouseOverChanged?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Runs the command named by CommandName, if one was made with that name.</summary>
        internal void ExecuteCommand() { Command.Execute(commandName, this); }

        public virtual void BeginInit() { }
        public virtual void EndInit() { }

        protected override void OnEnabledChanged(EventArgs e) { base.OnEnabledChanged(e); Invalidate(); }
        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            Invalidate();
            Parent?.PerformLayout(this, "Text");
        }
    }

    /// <summary>Plain drawing shared by the controls (no themes).</summary>
    internal static class Draw
    {
        internal static readonly Color Hot = Color.FromArgb(255, 236, 181);
        internal static readonly Color Down = Color.FromArgb(255, 201, 120);
        internal static readonly Color On = Color.FromArgb(255, 219, 150);
        internal static readonly Color Edge = Color.FromArgb(190, 160, 100);
        internal static readonly Color Strip = Color.FromArgb(210, 224, 242);
        internal static readonly Color Panel = Color.FromArgb(236, 242, 250);
        internal static readonly Color Line = Color.FromArgb(170, 190, 215);
        internal static readonly Color App = Color.FromArgb(40, 90, 170);

        internal static void Face(Graphics g, Rectangle r, bool hot, bool down, bool on)
        {
            if (!hot && !down && !on) return;
            using (var b = new SolidBrush(down ? Down : on ? On : Hot)) g.FillRectangle(b, r);
            using (var p = new Pen(Edge)) g.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1);
        }

        internal static void Image(Graphics g, Image img, Rectangle r, bool enabled)
        {
            if (img == null) return;
            if (enabled) g.DrawImage(img, r);
            else ControlPaint.DrawImageDisabled(g, img, r.X, r.Y, Color.Transparent);
        }

        internal static void Text(Graphics g, string text, Font font, Rectangle r, bool enabled, TextFormatFlags flags)
        {
            TextRenderer.DrawText(g, text ?? "", font, r, enabled ? SystemColors.ControlText : SystemColors.GrayText,
                                  flags | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix);
        }

        internal static void Arrow(Graphics g, int cx, int cy, bool enabled, bool up = false)
        {
            var pts = up ? new[] { new Point(cx - 3, cy + 2), new Point(cx + 4, cy + 2), new Point(cx, cy - 2) }
                         : new[] { new Point(cx - 3, cy - 1), new Point(cx + 4, cy - 1), new Point(cx, cy + 3) };
            g.FillPolygon(enabled ? Brushes.Black : Brushes.Gray, pts);
        }
    }

    // ---- enums: only the names the callers use; other values are passed as numbers ----
    public enum PopupPlacementMode { Offset, BesideUserCallbackControl, BottomOrTopCenter, CenterInUserCallbackControl, PlacementAreaKeepOffsetKeepSizeIfPossible }
    public enum GroupedNavigationBarItemDisplayMode { SmallImageWithText, LargeIconWithText, Gallery }
    public enum GroupedNavigationBarItemActionMode { Button = 2 }
    public enum GroupedNavigationBarBehaviorMode { ToolStrip }
    public enum GroupedNavigationBarGroupHeaderImageMode { Normal }
    public enum NavigationBarCaptionMinimizeButtonDirection { MinimizeToTop }
    public enum NavigationBarGroupContentSizeMode { AutoSizeToContent, Manual }
    public enum GalleryItemDrawMode { TextImage = 1, ImageAndTextAtRightFitText }
    public enum GalleryItemHeightMeasurementMode { Auto, Constant, Dynamic }
    public enum GalleryInteractionMode { CheckableItem = 1 }
    public enum SeparatorOrientation { Vertical = 1 }
    public enum PopupMenuImageBoxMeasurementMode { UseImageSize = 1 }
    public enum RibbonApplicationButtonStyle { }
    public enum BackstageViewStyle { }
    public enum QuickAccessToolbarPlacementMode { }
    public enum TabImageDisplayMode { }
    public enum TabMeasureMode { }
    public enum EmbeddedTheme { }
    public enum Product { }

    // ---- event arguments ----
    public class ControlStateChangedEventArgs : EventArgs { }
    public class TabPageChangedEventArgs : EventArgs { }

    // ---- components with nothing to draw here ----

    /// <summary>Theme loading: this stand-in draws no themes; it keeps the last theme asked for.</summary>
    public static class SkinManager
    {
        static readonly Dictionary<Product, EmbeddedTheme> loaded = new Dictionary<Product, EmbeddedTheme>();
        public static void LoadEmbeddedTheme(EmbeddedTheme theme, Product product) { loaded[product] = theme; }
    }

    public static class RibbonLicenser
    {
        public static string LicenseKey { get; set; }
    }

    /// <summary>Draws no frame: it only keeps the form it was given.</summary>
    public class FormFrameSkinner : Component
    {
        public Form Form { get; set; }
    }

    public class ThemeSelector : Component
    {
        public ThemeSelector() { }
        public ThemeSelector(IContainer container) { container?.Add(this); }
    }

    public class ContextMenuExtenderProvider : Component
    {
        public ContextMenuExtenderProvider() { }
        public ContextMenuExtenderProvider(IContainer container) { container?.Add(this); }
    }
}
