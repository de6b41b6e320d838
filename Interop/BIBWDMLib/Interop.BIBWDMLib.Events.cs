using System.Runtime.InteropServices;

namespace BIBWDMLib
{
	/// <summary>
	/// The component's outgoing events interface; the wrapper's event multicaster implements it.
	/// </summary>
	[ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FHidden), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("AE995080-7214-4845-BB46-14C858ECA9AF")]
	public interface _DBiBwDMEvents
	{
	}

	[ComVisible(false)]
	public interface _DBiBwDMEvents_Event
	{
	}

	/// <summary>
	/// Shares its GUID with _DBiBwDM, as a coclass interface does.
	/// </summary>
	[ComImport, CoClass(typeof(BiBwDMClass)), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("3E02ABAB-7F78-4B62-A2BB-B323AEC1BBC7")]
	public interface BiBwDM : _DBiBwDM, _DBiBwDMEvents_Event
	{
	}
}
