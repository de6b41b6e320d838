/*
 * Implements the _DBiBrQREvents interface and keeps the AxBiBrQR passed to its constructor.
 */
using System.Runtime.InteropServices;

namespace AxBIBRQRLib
{
    /// <summary>
    /// None means COM sees only the implemented interfaces, with no generated class interface.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxBiBrQREventMulticaster : BIBRQRLib._DBiBrQREvents
    {

        private AxBiBrQR parent;

        public AxBiBrQREventMulticaster(AxBiBrQR parent)
        {
            this.parent = parent;
        }
    }
}
