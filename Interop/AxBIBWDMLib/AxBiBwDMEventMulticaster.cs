/*
 * Implements the control's COM event interface, holding the AxBiBwDM wrapper it was built for.
 */
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxBIBWDMLib
{
	[ClassInterface(ClassInterfaceType.None)]
	public class AxBiBwDMEventMulticaster : BIBWDMLib._DBiBwDMEvents
	{
		private AxBiBwDM parent;

		public AxBiBwDMEventMulticaster(AxBiBwDM parent)
		{
			this.parent = parent;
		}
	}
}
