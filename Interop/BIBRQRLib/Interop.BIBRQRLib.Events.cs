using System.Runtime.InteropServices;

namespace BIBRQRLib
{
	/// <summary>
	/// The component's outgoing events interface; the wrapper's event multicaster implements it.
	/// </summary>
	[ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FHidden), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("E690DC4D-FDF9-4844-B13C-63851A8CD1C6")]
	public interface _DBiBrQREvents
	{
	}

	[ComVisible(false)]
	public interface _DBiBrQREvents_Event
	{
	}

	/// <summary>
	/// Shares its GUID with _DBiBrQR, as a coclass interface does.
	/// </summary>
	[ComImport, CoClass(typeof(BiBrQRClass)), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("6B1A3F05-8D1F-425B-89BD-4F6574D8282B")]
	public interface BiBrQR : _DBiBrQR, _DBiBrQREvents_Event
	{
	}
}
