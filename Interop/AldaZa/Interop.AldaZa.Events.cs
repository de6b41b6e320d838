using System.Runtime.InteropServices;

namespace AldaZa
{
	/// <summary>
	/// The component's outgoing events interface; the wrapper's event multicaster implements it.
	/// </summary>
	[ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FHidden), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("0BF8FCA0-F6A3-48E3-B892-21A41816425D")]
	public interface _DElnoRelEvents
	{
	}

	[ComVisible(false)]
	public interface _DElnoRelEvents_Event
	{
	}

	/// <summary>
	/// Shares its GUID with IPdf417BarcodeWriter, as a coclass interface does.
	/// </summary>
	[ComImport, CoClass(typeof(ElnoRelClass)), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("7A637D37-FF5D-460D-8CF6-E91604977D20")]
	public interface IPdf417Writer : IPdf417BarcodeWriter, _DElnoRelEvents_Event
	{
	}
}
