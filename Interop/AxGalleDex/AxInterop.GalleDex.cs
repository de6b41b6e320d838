/*
 * Implements the GalleDex _DBiBrDMEvents interface as an event sink tied to its owning AxBiBrDM,
 * with missing-XML-doc warnings switched off.
 */
#pragma warning disable 1591

namespace AxGalleDex {
    
    
    /// <summary>
    /// 이벤트 멀티캐스터
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxBiBrDMEventMulticaster : GalleDex._DBiBrDMEvents {
        
        /// <summary>
        /// Owning control, assigned by the constructor.
        /// </summary>
        private AxBiBrDM parent;
        
        public AxBiBrDMEventMulticaster(AxBiBrDM parent) {
            this.parent = parent;
        }
    }
}

#pragma warning restore 1591
