/*
 * Receives callbacks from the COM source for one subscription and forwards each one to its stored
 * delegate, doing nothing if that delegate is unset. The provider fills in one delegate field and
 * the cookie.
 */
namespace BIDIBLib {
    using System.Runtime.InteropServices;
    
    
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class _DBIDIBEvents_SinkHelper : _DBIDIBEvents {
        
        public _DBIDIBEvents_URLLoadImageCompleteEventHandler m_URLLoadImageCompleteDelegate;
        
        public _DBIDIBEvents_URLDownloadImageFileCompleteEventHandler m_URLDownloadImageFileCompleteDelegate;
        
        /// <summary>
        /// Cookie returned by Advise; the provider passes it to Unadvise when the handler is
        /// removed.
        /// </summary>
        public int m_dwCookie;
        
        internal _DBIDIBEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_URLLoadImageCompleteDelegate = null;
            this.m_URLDownloadImageFileCompleteDelegate = null;
        }
        
        public void URLLoadImageComplete(long a) {
            if ((this.m_URLLoadImageCompleteDelegate != null)) {
                this.m_URLLoadImageCompleteDelegate(a);
            }
        }
        
        public void URLDownloadImageFileComplete() {
            if ((this.m_URLDownloadImageFileCompleteDelegate != null)) {
                this.m_URLDownloadImageFileCompleteDelegate();
            }
        }
    }
}
