using System.Runtime.InteropServices;

namespace BITIFFLib
{
	/// <summary>
	/// The event provider exposes its add and remove methods itself; nothing is declared here.
	/// </summary>
	[ComVisible(false)]
	public interface _DBITiffEvents_Event
	{
	}

	/// <summary>
	/// Shares its GUID with _DBITiff, as a coclass interface does.
	/// </summary>
	[ComImport, CoClass(typeof(BITiffClass)), TypeLibType(TypeLibTypeFlags.FCanCreate), Guid("32B50EF7-B92B-4864-A36F-89ECA490DD13")]
	public interface BITiff : _DBITiff, _DBITiffEvents_Event
	{
	}
}
