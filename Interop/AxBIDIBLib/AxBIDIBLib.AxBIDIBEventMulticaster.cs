/*
 * Forwards the control's event callbacks to the owning AxBIDIB. Each one is wrapped in an event
 * object and passed to the parent's matching raise method, with the parent as sender.
 */
using System;
using System.Windows.Forms;
namespace AxBIDIBLib
{
	/// <summary>
	/// No class interface is generated, so COM sees only the implemented event interface.
	/// </summary>
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public class AxBIDIBEventMulticaster : BIDIBLib._DBIDIBEvents
	{
		private AxBIDIB parent;

		public AxBIDIBEventMulticaster(AxBIDIB parent)
		{
            this.parent = parent;
		}

		public virtual void URLLoadImageComplete(long hDib)
		{
			_DBIDIBEvents_URLLoadImageCompleteEvent eventLoadImage = new _DBIDIBEvents_URLLoadImageCompleteEvent(hDib);
			this.parent.RaiseOnURLLoadImageComplete(this.parent, eventLoadImage);

		}

		public virtual void URLDownloadImageFileComplete()
		{
			EventArgs getFileCompleted = new EventArgs();
			this.parent.RaiseOnURLDownloadImageFileComplete(this.parent, getFileCompleted);
		}
	}
}
