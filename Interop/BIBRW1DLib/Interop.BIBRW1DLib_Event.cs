/*
 * Wires up COM events: the provider casts the object it is given to a connection point container,
 * and Init uses it to find the connection point for one event interface and to create an empty
 * list for sink helpers. The constructor only stores the container, so Init must run before the
 * connection point or list are used.
 */
namespace BIBRW1DLib
{
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [global::System.Runtime.InteropServices.ClassInterface(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _DBiBrw1DEvents_SinkHelper : global::BIBRW1DLib._DBiBrw1DEvents
    {
        /// <summary>
        /// Public so other code can read and write the cookie directly; it starts at zero.
        /// </summary>
        public int m_dwCookie;

        internal _DBiBrw1DEvents_SinkHelper() : base()
        {
            m_dwCookie = 0;
        }
    }

    sealed internal class _DBiBrw1DEvents_EventProvider : global::BIBRW1DLib._DBiBrw1DEvents_Event, global::System.IDisposable
    {
        private global::System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

        private global::System.Collections.ArrayList m_aEventSinkHelpers;

        private global::System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            global::System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            // Guid's byte-array constructor requires exactly sixteen bytes.
            global::System.Guid riid = new global::System.Guid(new byte[]{
                        64, 162, 31, 53, 197, 190, 57, 67, 178, 105, 181, 133, 36, 232, 120, 59});
            m_ConnectionPointContainer.FindConnectionPoint(ref riid, out pCP);
            m_ConnectionPoint = pCP;
            m_aEventSinkHelpers = new global::System.Collections.ArrayList();
        }

        public _DBiBrw1DEvents_EventProvider(object container)
        {
            // Throws InvalidCastException if the object does not implement
            // IConnectionPointContainer.
            m_ConnectionPointContainer = (global::System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)container;
        }

        public void Dispose()
        {
            global::System.GC.SuppressFinalize(this);
        }
    }
}
