namespace AxAldaZa
{
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    
    /// <summary>
    ///   Event multicaster implementation for the _DElnoRelEvents interface.
    /// </summary>
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    public class AxElnoRelEventMulticaster : AldaZa._DElnoRelEvents
    {
        /// <summary>
        /// Hosting control that this event sink is tied to; only the constructor assigns it.
        /// </summary>
        private Pdf417BarcodeControl parent;
        
        /// <summary>
        /// The component raises its events through the implemented _DElnoRelEvents interface.
        /// </summary>
        public AxElnoRelEventMulticaster(Pdf417BarcodeControl parent)
        {
            this.parent = parent;
        }
    }
}
