namespace BITIFFLib
{
	using System;
	using System.Runtime.InteropServices;
	
	using System.Runtime.CompilerServices;
	/// <summary>
	///	BITIFFLib.BITiff COM event handling wrapper
	/// </summary>
	/// <remarks>Implements a Microsoft .NET event wrapper on the connection-point 
	/// interface BITIFFLib._DBITiffEvents to manage event registration and cleanup.</remarks>
	[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
	internal sealed partial class _DBITiffEvents_EventProvider: _DBITiffEvents_Event, IDisposable 
	{
		/// <remarks>Stores a connection point container object for the class BITIFFLib.BITiff</remarks>
		private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
		/// <remarks>An collection of event sink helpers, which wraps the user-specified
		/// event handler and cookie value</remarks>
		private System.Collections.ArrayList m_aEventSinkHelpers;
		/// <remarks>Stores the connection point on the connectable object to establish events on</remarks>
		private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
		
		/// <summary>
		/// Initializes the event provider by finding the connection point for the event interface
		/// </summary>
		private
		void Init()
		{
			System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
			
			// Identifies the event interface whose connection point the component is asked for.
			System.Guid	EventsGuid	= new System.Guid(0x4D046FCB, 0x85AB, 0x4D9E, 0x80, 0x89, 0x4B, 0x30, 0x3F, 0x0D, 0x66, 0x56);
			m_ConnectionPointContainer.FindConnectionPoint(ref EventsGuid, out pCP);
			m_ConnectionPoint		= pCP;
			// The sink list is created together with the connection point, and both are nulled
			// together when the last sink is removed.
			m_aEventSinkHelpers		= new System.Collections.ArrayList();
		}
		
		public
		void add_SplitProgress(_DBITiffEvents_SplitProgressEventHandler p0)
		{
			// Locks the provider itself, so every add and remove runs one at a time and the list
			// and connection point stay consistent.
			System.Threading.Monitor.Enter(this);
			try
			{
				// This is null on the first subscription and again after the last one was removed,
				// so the connection point is then looked up anew.
				if (null == m_ConnectionPoint)
				{
					Init();
				}
				_DBITiffEvents_SinkHelper		pEvtSink	= new _DBITiffEvents_SinkHelper();
				
				// Use connection point to hook up event sink
				int pdwCookie = 0;
				// Each added handler gets its own Advise, so adding the same handler twice
				// registers two sinks and it runs twice per event. If Advise throws, the helper is
				// never listed.
				m_ConnectionPoint.Advise(pEvtSink, out pdwCookie);
				pEvtSink.m_dwCookie						= pdwCookie;
				// Until this assignment, an event arriving on the new sink finds a null delegate
				// and is dropped.
				pEvtSink.m_SplitProgressDelegate		+= p0;
				
				// Log this new event sink
				m_aEventSinkHelpers.Add(pEvtSink);
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
		
		public
		void remove_SplitProgress(_DBITiffEvents_SplitProgressEventHandler p0)
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				// This is null if nothing was ever added or the last sink was already removed, and
				// removal then does nothing.
				if (m_aEventSinkHelpers != null)
				{
					// The count is taken before removal, so a value of 1 means the list becomes
					// empty below.
					int lCount						= m_aEventSinkHelpers.Count;
					// look for event holder to be removed
					for (int i = 0; i < lCount; i++)
					{
						_DBITiffEvents_SinkHelper pEvtSink	= (_DBITiffEvents_SinkHelper)m_aEventSinkHelpers[i];
						// Delegate equality compares target and method. Only the first matching
						// sink is removed, so a handler added twice needs two removals, and
						// removing an unknown handler does nothing.
						if (pEvtSink.m_SplitProgressDelegate != null && pEvtSink.m_SplitProgressDelegate.Equals(p0))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							// unadvise and clean
							m_ConnectionPoint.Unadvise(pEvtSink.m_dwCookie);
							if (lCount == 1)
							{
								// Releasing the connection point and nulling both fields makes the
								// next add run Init again.
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint		= null;
								m_aEventSinkHelpers		= null;
							}
							// Leaving right after RemoveAt keeps the shifted indices from being
							// read.
							break;
						}
					}
				}
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
		
		/// <summary>
		/// The remaining add and remove methods follow the same rules as the SplitProgress pair,
		/// differing only in which helper delegate they set and match.
		/// </summary>
		public
		void add_MergeProgress(_DBITiffEvents_MergeProgressEventHandler p0)
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (null == m_ConnectionPoint)
				{
					Init();
				}
				_DBITiffEvents_SinkHelper		pEvtSink	= new _DBITiffEvents_SinkHelper();
				
				// Use connection point to hook up event sink
				int pdwCookie = 0;
				m_ConnectionPoint.Advise(pEvtSink, out pdwCookie);
				pEvtSink.m_dwCookie						= pdwCookie;
				pEvtSink.m_MergeProgressDelegate		+= p0;
				
				// Log this new event sink
				m_aEventSinkHelpers.Add(pEvtSink);
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
		
		public
		void remove_MergeProgress(_DBITiffEvents_MergeProgressEventHandler p0)
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int lCount						= m_aEventSinkHelpers.Count;
					// look for event holder to be removed
					for (int i = 0; i < lCount; i++)
					{
						_DBITiffEvents_SinkHelper pEvtSink	= (_DBITiffEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (pEvtSink.m_MergeProgressDelegate != null && pEvtSink.m_MergeProgressDelegate.Equals(p0))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							// unadvise and clean
							m_ConnectionPoint.Unadvise(pEvtSink.m_dwCookie);
							if (lCount == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint		= null;
								m_aEventSinkHelpers		= null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
		
		public
		void add_CutProgress(_DBITiffEvents_CutProgressEventHandler p0)
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (null == m_ConnectionPoint)
				{
					Init();
				}
				_DBITiffEvents_SinkHelper		pEvtSink	= new _DBITiffEvents_SinkHelper();
				
				// Use connection point to hook up event sink
				int pdwCookie = 0;
				m_ConnectionPoint.Advise(pEvtSink, out pdwCookie);
				pEvtSink.m_dwCookie						= pdwCookie;
				pEvtSink.m_CutProgressDelegate			+= p0;
				
				// Log this new event sink
				m_aEventSinkHelpers.Add(pEvtSink);
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
		
		public
		void remove_CutProgress(_DBITiffEvents_CutProgressEventHandler p0)
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int lCount						= m_aEventSinkHelpers.Count;
					// look for event holder to be removed
					for (int i = 0; i < lCount; i++)
					{
						_DBITiffEvents_SinkHelper pEvtSink	= (_DBITiffEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (pEvtSink.m_CutProgressDelegate != null && pEvtSink.m_CutProgressDelegate.Equals(p0))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							// unadvise and clean
							m_ConnectionPoint.Unadvise(pEvtSink.m_dwCookie);
							if (lCount == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint		= null;
								m_aEventSinkHelpers		= null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
		
		public
		void add_URLLoadImageComplete(_DBITiffEvents_URLLoadImageCompleteEventHandler p0)
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (null == m_ConnectionPoint)
				{
					Init();
				}
				_DBITiffEvents_SinkHelper		pEvtSink	= new _DBITiffEvents_SinkHelper();
				
				// Use connection point to hook up event sink
				int pdwCookie = 0;
				m_ConnectionPoint.Advise(pEvtSink, out pdwCookie);
				pEvtSink.m_dwCookie						= pdwCookie;
				pEvtSink.m_URLLoadImageCompleteDelegate		+= p0;
				
				// Log this new event sink
				m_aEventSinkHelpers.Add(pEvtSink);
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
		
		public
		void remove_URLLoadImageComplete(_DBITiffEvents_URLLoadImageCompleteEventHandler p0)
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int lCount						= m_aEventSinkHelpers.Count;
					// look for event holder to be removed
					for (int i = 0; i < lCount; i++)
					{
						_DBITiffEvents_SinkHelper pEvtSink	= (_DBITiffEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (pEvtSink.m_URLLoadImageCompleteDelegate != null && pEvtSink.m_URLLoadImageCompleteDelegate.Equals(p0))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							// unadvise and clean
							m_ConnectionPoint.Unadvise(pEvtSink.m_dwCookie);
							if (lCount == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint		= null;
								m_aEventSinkHelpers		= null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
		
		public
		void add_URLDownloadImageFileComplete(_DBITiffEvents_URLDownloadImageFileCompleteEventHandler p0)
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (null == m_ConnectionPoint)
				{
					Init();
				}
				_DBITiffEvents_SinkHelper		pEvtSink	= new _DBITiffEvents_SinkHelper();
				
				// Use connection point to hook up event sink
				int pdwCookie = 0;
				m_ConnectionPoint.Advise(pEvtSink, out pdwCookie);
				pEvtSink.m_dwCookie						= pdwCookie;
				pEvtSink.m_URLDownloadImageFileCompleteDelegate		+= p0;
				
				// Log this new event sink
				m_aEventSinkHelpers.Add(pEvtSink);
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
		
		public
		void remove_URLDownloadImageFileComplete(_DBITiffEvents_URLDownloadImageFileCompleteEventHandler p0)
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int lCount						= m_aEventSinkHelpers.Count;
					// look for event holder to be removed
					for (int i = 0; i < lCount; i++)
					{
						_DBITiffEvents_SinkHelper pEvtSink	= (_DBITiffEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (pEvtSink.m_URLDownloadImageFileCompleteDelegate != null && pEvtSink.m_URLDownloadImageFileCompleteDelegate.Equals(p0))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							// unadvise and clean
							m_ConnectionPoint.Unadvise(pEvtSink.m_dwCookie);
							if (lCount == 1)
							{
								System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint		= null;
								m_aEventSinkHelpers		= null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
		
		/// <summary>
		/// Constructor - requires an object that supports the connection point container 
		/// interface.
		/// <param name="pEventSourceContainer">Container for connectable object</param> 
		/// </summary> 
		public
		_DBITiffEvents_EventProvider(object pEventSourceContainer)
		{
			// The cast throws InvalidCastException if the object does not implement
			// IConnectionPointContainer. The connection point itself is looked up only on the
			// first subscription.
			m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)pEventSourceContainer;
		}
		
		/// <summary>
		///	Performs application defined tasks associated with freeing, releasing, or 
		///	resetting resources.
		/// </summary>
		public
		void Dispose()
		{
			typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
			// Cleanup has already run here, so finalization is suppressed to keep it from running
			// a second time.
			System.GC.SuppressFinalize(this);
		}
	}
}
