using System.Runtime.InteropServices;

namespace GalleDex
{
	/// <summary>
	/// The component's outgoing events interface; the wrapper's event multicaster implements it.
	/// </summary>
	[ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FHidden), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("EADEE19E-C49A-4018-84E1-68A78C8A0919")]
	public interface _DBiBrDMEvents
	{
	}

	[ComVisible(false)]
	public interface _DBiBrDMEvents_Event
	{
	}

	/// <summary>
	/// Shares its GUID with _DBiBrDM, as a coclass interface does.
	/// </summary>
	[ComImport, CoClass(typeof(BiBrDMClass)), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("09E36889-5746-4CF0-9637-4C27BD17484D")]
	public interface BiBrDM : _DBiBrDM, _DBiBrDMEvents_Event
	{
	}
}
