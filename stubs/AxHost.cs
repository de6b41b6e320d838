// Stand-in ActiveX host. Mono's System.Windows.Forms.AxHost cannot host anything off Windows (no
// COM), so the wrappers derive from this class instead. It creates the stand-in component whose
// [Guid] is the wrapper's CLSID, hands it out through a dispatch proxy (DispatchProxy), and
// connects event sinks to it. Only the members that the wrappers use are here.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

namespace Stubs
{
    public class AxHost : Control, ISupportInitialize
    {
        private readonly Guid clsid;
        private object component;
        private object ocx;
        private AboutBoxDelegate aboutBoxDelegate;

        protected AxHost(string clsid)
        {
            this.clsid = new Guid(clsid);
        }

        /// <summary>The designer code assigns the saved state; a stand-in has none to restore.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public System.Windows.Forms.AxHost.State OcxState { get; set; }

        public new virtual bool Enabled
        {
            get { return base.Enabled; }
            set { base.Enabled = value; }
        }

        public delegate void AboutBoxDelegate();

        protected void SetAboutBoxDelegate(AboutBoxDelegate d)
        {
            aboutBoxDelegate = d;
        }

        /// <summary>
        /// The stand-ins keep no ambient properties (colours, font, enabled): the wrappers then
        /// read the host control's own.
        /// </summary>
        protected bool PropsValid()
        {
            return false;
        }

        public object GetOcx()
        {
            return ocx;
        }

        protected virtual void AttachInterfaces() { }

        protected virtual void CreateSink() { }

        protected virtual void DetachSink() { }

        void ISupportInitialize.BeginInit() { }

        void ISupportInitialize.EndInit()
        {
            CreateComponent();
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            CreateComponent();
        }

        private void CreateComponent()
        {
            if (component != null)
                return;
            Type type = AppDomain.CurrentDomain.GetAssemblies()
                .SelectMany(a => { try { return a.GetTypes(); } catch (ReflectionTypeLoadException ex) { return ex.Types.Where(t => t != null).ToArray(); } })
                .FirstOrDefault(t => t.IsClass && !t.IsAbstract && !t.IsImport && t.GUID == clsid
                    && t.IsDefined(typeof(System.Runtime.InteropServices.GuidAttribute), false));
            if (type == null)
                throw new InvalidOperationException("No component is registered for class id " + clsid.ToString("B"));
            component = Activator.CreateInstance(type);
            IHostedComponent visual = component as IHostedComponent;
            if (visual != null)
                visual.Attach(this);
            else
                Visible = false;    // a component with nothing to show is invisible at run time
            ocx = new DispatchProxy(component).GetTransparentProxy();
            AttachInterfaces();
            CreateSink();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && component != null)
            {
                DetachSink();
                component = null;
                ocx = null;
            }
            base.Dispose(disposing);
        }

        protected static Color GetColorFromOleColor(uint oleColor)
        {
            return ColorTranslator.FromOle(unchecked((int)oleColor));
        }

        protected static uint GetOleColorFromColor(Color color)
        {
            return unchecked((uint)ColorTranslator.ToOle(color));
        }

        protected static Font GetFontFromIFont(object font)
        {
            return font as Font;
        }

        protected static object GetIFontFromFont(Font font)
        {
            return font;
        }

        protected static Image GetPictureFromIPicture(object picture)
        {
            return picture as Image;
        }

        protected static object GetIPictureFromPicture(Image image)
        {
            return image;
        }

        [AttributeUsage(AttributeTargets.Class, Inherited = false)]
        public sealed class ClsidAttribute : Attribute
        {
            private readonly string val;

            public ClsidAttribute(string clsid)
            {
                val = clsid;
            }

            public string Value
            {
                get { return val; }
            }
        }

        public enum ActiveXInvokeKind
        {
            MethodInvoke,
            PropertyGet,
            PropertySet
        }

        public class InvalidActiveXStateException : Exception
        {
            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
                : base("The component is not attached: " + kind + " " + name)
            {
            }
        }

        /// <summary>Hands the sink to the component, which raises its events on it.</summary>
        public class ConnectionPointCookie
        {
            private IConnectable source;
            private readonly EventSink sink;

            public ConnectionPointCookie(object source, object sink, Type eventInterface)
            {
                this.source = DispatchProxy.TargetOf(source) as IConnectable;
                if (this.source == null)
                    throw new ArgumentException("The component raises no events", "source");
                this.sink = new EventSink(sink, eventInterface);
                this.source.Advise(this.sink);
            }

            public void Disconnect()
            {
                if (source != null)
                    source.Unadvise(sink);
                source = null;
            }
        }
    }

    /// <summary>A stand-in that shows itself paints on its host control and takes its input.</summary>
    public interface IHostedComponent
    {
        void Attach(Control host);
    }

    /// <summary>A stand-in that raises events keeps the sinks it is handed.</summary>
    public interface IConnectable
    {
        void Advise(EventSink sink);
        void Unadvise(EventSink sink);
    }

    /// <summary>Raises an event by its name on the events interface, as a connection point does.</summary>
    public class EventSink
    {
        private readonly object sink;
        private readonly Type eventInterface;

        public EventSink(object sink, Type eventInterface)
        {
            this.sink = sink;
            this.eventInterface = eventInterface;
        }

        public void Raise(string name, params object[] args)
        {
            MethodInfo m = eventInterface.GetMethod(name);
            if (m != null)
                m.Invoke(sink, args);
        }
    }
}
