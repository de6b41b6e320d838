/*
 * Holds the hDib value passed with a URL image-load completion callback.
 */
using System.Windows.Forms;
namespace AxBIDIBLib
{
	public class _DBIDIBEvents_URLLoadImageCompleteEvent
	{
		public long hDib;
		public _DBIDIBEvents_URLLoadImageCompleteEvent(long hDib)
		{
            this.hDib = hDib;
		}

	}
}
