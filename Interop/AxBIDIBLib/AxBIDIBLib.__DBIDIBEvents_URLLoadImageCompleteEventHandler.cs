/*
 * Handler signature for URL image-load completion, receiving the sender and the hDib payload.
 */
using System.Windows.Forms;
namespace AxBIDIBLib
{
    public delegate void _DBIDIBEvents_URLLoadImageCompleteEventHandler(object sender, _DBIDIBEvents_URLLoadImageCompleteEvent e);
}
