using System.Runtime.InteropServices;

namespace BIDISPLib
{
	/// <summary>
	/// The event provider exposes its add and remove methods itself; nothing is declared here.
	/// </summary>
	[ComVisible(false)]
	public interface _DBIDispEvents_Event
	{
	}

	/// <summary>
	/// Shares its GUID with _DBIDisp, as a coclass interface does.
	/// </summary>
	[ComImport, CoClass(typeof(BIDispClass)), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("AAE94082-6225-4334-A761-D0501DD21662")]
	public interface BIDisp : _DBIDisp, _DBIDispEvents_Event
	{
	}
}
