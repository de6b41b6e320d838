/*
 * Wraps a COM object's connection point container for event hookup: the constructor casts the
 * given object to IConnectionPointContainer, and Init looks up one connection point by a fixed
 * interface ID and creates the sink helper list. Both stay null until Init runs.
 */
#pragma warning disable 1591

namespace BIBWDMLib
{
    using System;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    [ComVisible(false)]
    internal sealed partial class _DBiBwDMEvents_EventProvider : _DBiBwDMEvents_Event, IDisposable
    {
        private IConnectionPointContainer m_ConnectionPointContainer;

        private System.Collections.ArrayList m_aEventSinkHelpers;

        private IConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            IConnectionPoint pConnectionPoint = null;
            Guid tmp = new Guid(new byte[] {
128, 80,  153, 174, 20, 114, 69, 72, 187, 70, 20, 200, 88, 236, 169, 175 });
            // FindConnectionPoint takes the ID by ref, hence the local copy.
            m_ConnectionPointContainer.FindConnectionPoint(ref tmp, out pConnectionPoint);
            this.m_ConnectionPoint = pConnectionPoint;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        public _DBiBwDMEvents_EventProvider(object RCWHandle)
        {
            // The cast throws InvalidCastException if the object lacks this interface.
            this.m_ConnectionPointContainer = (IConnectionPointContainer)RCWHandle;
        }

        public void Dispose()
        {
            typeof(object).GetMethod("Finalize", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(this, null);
            // Stops the garbage collector from running Finalize again later.
            GC.SuppressFinalize(this);
        }
    }
}
