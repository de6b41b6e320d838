/*
 * Implements the BIBWQRLib._DBiBwQREvents event interface as a sink object tied to one
 * AxSolneTorQR control.
 */
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace AxZenteNix {
    /// <summary>
    /// ClassInterfaceType.None exposes only the implemented interfaces to COM, with no generated
    /// class interface.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxSolneTorQREventMulticaster : BIBWQRLib._DBiBwQREvents
    {
        private AxSolneTorQR parent;

        public AxSolneTorQREventMulticaster(AxSolneTorQR parent)
        {
            this.parent = parent;
        }
    }
}
