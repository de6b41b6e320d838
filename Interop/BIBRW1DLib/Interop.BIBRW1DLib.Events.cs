using System.Runtime.InteropServices;

namespace BIBRW1DLib
{
	/// <summary>
	/// The component's outgoing events interface; the wrapper's event multicaster implements it.
	/// </summary>
	[ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FHidden), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("351FA240-BEC5-4339-B269-B58524E8783B")]
	public interface _DBiBrw1DEvents
	{
	}

	[ComVisible(false)]
	public interface _DBiBrw1DEvents_Event
	{
	}

	/// <summary>
	/// Shares its GUID with _DBiBrw1D, as a coclass interface does.
	/// </summary>
	[ComImport, CoClass(typeof(BiBrw1DClass)), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("023F39C5-3254-4740-B791-320F5AB5E024")]
	public interface BiBrw1D : _DBiBrw1D, _DBiBrw1DEvents_Event
	{
	}
}
