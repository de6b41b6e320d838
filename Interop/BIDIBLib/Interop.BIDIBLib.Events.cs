using System.Runtime.InteropServices;

namespace BIDIBLib
{
	/// <summary>
	/// The event provider declares its events itself; nothing is declared here.
	/// </summary>
	[ComVisible(false)]
	public interface _DBIDIBEvents_Event
	{
	}

	/// <summary>
	/// Shares its GUID with _DBIDIB, as a coclass interface does.
	/// </summary>
	[ComImport, CoClass(typeof(BIDIBClass)), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("10734894-F2CC-4F8B-A985-D4718901EE4A")]
	public interface BIDIB : _DBIDIB, _DBIDIBEvents_Event
	{
	}
}
