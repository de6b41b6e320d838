/*
 * Connects to events on a COM object through its connection-point container. The constructor only
 * stores the object cast to IConnectionPointContainer, while Init looks up one connection point by
 * a fixed GUID and starts an empty list of sink helpers. Dispose runs Finalize through reflection,
 * then suppresses finalization.
 */
#pragma warning disable 1591

namespace GalleDex
{
    using System.Runtime.InteropServices;
    using ComTypes = System.Runtime.InteropServices.ComTypes;

    internal sealed partial class _DTorteTraDMEvents_EventProvider :
      _DBiBrDMEvents_Event,
      System.IDisposable
    {
        private ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private ComTypes.IConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            ComTypes.IConnectionPoint pCP;
            System.Guid guid = new System.Guid
            (new byte[]{
          0x9e,
          0xe1,
          0xde,
          0xea,
          0x9a,
          0xc4,
          0x18,
          0x40,
          0x84,
          0xe1,
          0x68,
          0xa7,
          0x8c,
          0x8a,
          9,
          0x19
        });
            // The GUID goes by ref, as the COM signature requires, and the result replaces any
            // connection point stored earlier.
            m_ConnectionPointContainer.FindConnectionPoint
            (ref guid, out pCP);
            this.m_ConnectionPoint = pCP;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// The cast throws InvalidCastException if pUnk lacks IConnectionPointContainer, while a
        /// null pUnk is stored as null.
        /// </summary>
        public _DTorteTraDMEvents_EventProvider(object pUnk)
        {
            this.m_ConnectionPointContainer =
            (ComTypes.IConnectionPointContainer)pUnk;
        }

        public void Dispose()
        {
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            // This comes after the explicit Finalize call so that the finalizer does not run a
            // second time.
            System.GC.SuppressFinalize(this);
        }
    }
}
