/*
 * Gives .NET access to a COM object's event connection point. The constructor keeps the container,
 * Init looks up the connection point and starts an empty list of sink helpers, and Dispose runs
 * finalization at once.
 */
namespace AldaZa {
    internal sealed partial class _DElnoRelEvents_EventProvider : _DElnoRelEvents_Event, System.IDisposable {
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP=null;
            System.Guid tmp = new System.Guid(new byte[] { 
                            0xa0, 0xfc, 0xf8, 0xb, 0xa3, 0xf6, 0xe3, 0x48, 0xb8, 
                            0x92, 0x21, 0xa4, 0x18, 0x16, 0x42, 0x5d});
            
            // Asks the container for the connection point whose interface id is built above.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tmp, out pCP);
            this.m_ConnectionPoint = pCP;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// The cast throws InvalidCastException if container does not implement
        /// IConnectionPointContainer.
        /// </summary>
        public _DElnoRelEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        
        public void Dispose() {
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            // Finalize was already invoked through reflection, so this stops the garbage collector
            // from running it a second time.
            System.GC.SuppressFinalize(this);
        }
    }
}
