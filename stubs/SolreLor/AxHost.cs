// Stand-in for System.Windows.Forms.AxHost, the ActiveX control host (outside code not available
// here: Mono's AxHost creates no control and throws on handle creation, and the FTP component is
// no registered COM class). AxSolreLor.AxXceedFtp derives from it: when its window is created
// the host makes the component named by the CLSID (the class of this assembly carrying that
// Guid), then calls the wrapper's AttachInterfaces and CreateSink, as AxHost does.
namespace SolreLor.Hosting
{
    using System;
    using System.ComponentModel;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Windows.Forms;

    public abstract class AxHost : Control, ISupportInitialize
    {
        private readonly Guid clsid;
        private object ocx;

        protected AxHost(string clsid)
        {
            this.clsid = new Guid(clsid);
        }

        /// <summary>Persisted control state set by the designer; the component keeps none.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public System.Windows.Forms.AxHost.State OcxState { get; set; }

        /// <summary>The component, or null until the control's window exists.</summary>
        public object GetOcx()
        {
            return ocx;
        }

        protected virtual void AttachInterfaces() { }
        protected virtual void CreateSink() { }
        protected virtual void DetachSink() { }
        protected void SetAboutBoxDelegate(AboutBoxDelegate d) { }
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (ocx != null) return;
            foreach (Type t in typeof(AxHost).Assembly.GetTypes())
                if (t.IsClass && !t.IsAbstract && t.IsDefined(typeof(GuidAttribute), false) && t.GUID == clsid)
                    ocx = Activator.CreateInstance(t);
            if (ocx == null) return;
            AttachInterfaces();
            CreateSink();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && ocx != null)
            {
                DetachSink();
                (ocx as IDisposable)?.Dispose();
                ocx = null;
            }
            base.Dispose(disposing);
        }

        public delegate void AboutBoxDelegate();

        public enum ActiveXInvokeKind { MethodInvoke, PropertyGet, PropertySet }

        [AttributeUsage(AttributeTargets.Class)]
        public sealed class ClsidAttribute : Attribute
        {
            public ClsidAttribute(string clsid) { Value = clsid; }
            public string Value { get; }
        }

        /// <summary>Thrown by the wrapper when a member is used before the component exists.</summary>
        public class InvalidActiveXStateException : Exception
        {
            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
                : base("The ActiveX control is not created yet: " + kind + " " + name + ".") { }
        }

        /// <summary>Advises a sink on the source's connection point for one event interface.</summary>
        public class ConnectionPointCookie
        {
            private IConnectionPoint point;
            private int cookie;

            public ConnectionPointCookie(object source, object sink, Type eventInterface)
            {
                Guid iid = eventInterface.GUID;
                ((IConnectionPointContainer)source).FindConnectionPoint(ref iid, out point);
                point.Advise(sink, out cookie);
            }

            public void Disconnect()
            {
                if (point == null) return;
                point.Unadvise(cookie);
                point = null;
            }
        }
    }
}
