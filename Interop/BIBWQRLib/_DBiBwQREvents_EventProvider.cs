/*
 * Wraps a COM object's connection-point container so event sinks can be attached to one of its
 * outgoing event interfaces. The constructor only stores the container, and Init later looks up
 * the connection point and creates the sink-helper list, so both stay null until Init runs.
 */
namespace BIBWQRLib
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices.ComTypes;

    internal sealed partial class _DBiBwQREvents_EventProvider : _DBiBwQREvents_Event, IDisposable
    {
        
        private IConnectionPointContainer m_ConnectionPointContainer;

        private ArrayList m_aEventSinkHelpers;

        private IConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            IConnectionPoint pOutCPoint = null;
            Guid __uuidof = new Guid(new byte[] { 
                0x97, 0x1f, 0x57, 0xd9, 0x2c, 0x85, 0xe3, 0x41, 0x99, 0x98, 0x80, 0x6c, 0xe9, 0xf3, 0xe1, 50
             });
            // The interface ID is passed by ref, and the matching point comes back through the out
            // argument.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref __uuidof, out pOutCPoint);
            this.m_ConnectionPoint = pOutCPoint;
            this.m_aEventSinkHelpers = new ArrayList();
        }

        public _DBiBwQREvents_EventProvider(object RCWObject)
        {
            // The cast throws InvalidCastException if the object does not expose
            // IConnectionPointContainer.
            this.m_ConnectionPointContainer = (IConnectionPointContainer)RCWObject;
        }

        public void Dispose()
        {
            // Invokes Finalize through reflection so cleanup runs now, and SuppressFinalize then
            // stops the collector from running it a second time.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        }
    }
}
