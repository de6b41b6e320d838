/*
 * Receives callbacks from the COM event source and forwards each to a .NET delegate. The event
 * provider creates one helper per added handler, sets just one of its delegate fields plus the
 * cookie from Advise, and later finds the helper again by comparing that delegate.
 */
namespace BITIFFLib
{
	using System.Runtime.InteropServices;
	
	using System.Runtime.CompilerServices;
	/// <summary>
	/// Helper class to sink events raised through the source interface used by COM object
	///	BITIFFLib.BITiffClass
	/// </summary>
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _DBITiffEvents_SinkHelper : _DBITiffEvents
	{
		public
		_DBITiffEvents_SplitProgressEventHandler m_SplitProgressDelegate	= null;
		public
		_DBITiffEvents_MergeProgressEventHandler m_MergeProgressDelegate	= null;
		public
		_DBITiffEvents_CutProgressEventHandler m_CutProgressDelegate	= null;
		public
		_DBITiffEvents_URLLoadImageCompleteEventHandler m_URLLoadImageCompleteDelegate	= null;
		public
		_DBITiffEvents_URLDownloadImageFileCompleteEventHandler m_URLDownloadImageFileCompleteDelegate	= null;
		/// <summary>
		/// Cookie returned by Advise for this sink; remove passes it to Unadvise to detach only
		/// this sink.
		/// </summary>
		public
		int m_dwCookie									= 0;
		
		internal
		_DBITiffEvents_SinkHelper()
		{
		}
		
		public
		void SplitProgress(short a, short b)
		{
			// Each helper has one delegate assigned, so callbacks for the other events find null
			// and are ignored.
			if (m_SplitProgressDelegate != null)
			{
				m_SplitProgressDelegate(a, b);
			}
		}
		
		public
		void MergeProgress(short a, short b)
		{
			if (m_MergeProgressDelegate != null)
			{
				m_MergeProgressDelegate(a, b);
			}
		}
		
		public
		void CutProgress(short a, short b)
		{
			if (m_CutProgressDelegate != null)
			{
				m_CutProgressDelegate(a, b);
			}
		}
		
		public
		void URLLoadImageComplete(long a)
		{
			if (m_URLLoadImageCompleteDelegate != null)
			{
				m_URLLoadImageCompleteDelegate(a);
			}
		}
		
		public
		void URLDownloadImageFileComplete()
		{
			if (m_URLDownloadImageFileCompleteDelegate != null)
			{
				m_URLDownloadImageFileCompleteDelegate();
			}
		}
	}
}
