namespace BIBRP417Lib
{
  using System;
  using System.Collections;
  using System.Runtime.InteropServices;
  using System.Runtime.InteropServices.ComTypes;

  /// <summary>
  ///   Handles adding and removing event sink for Automation server's event interface _DBiBrP417Events 
  /// </summary>
  internal sealed partial class _DBiBrP417Events_EventProvider : _DBiBrP417Events_Event, IDisposable
  {
    /// <summary>
    ///   This object contains the managed wrappers for all the event handlers we are listening for
    /// </summary>
    private ArrayList m_aEventSinkHelpers;

    /// <summary>
    ///   This object contains the IConnectionPointContainer object for the server we are connecting to
    /// </summary>
    private IConnectionPointContainer m_ConnectionPointContainer;

    /// <summary>
    ///   This object contains the IConnectionPoint object that we will use to Advise/Unadvise for the event interface
    /// </summary>
    private IConnectionPoint m_ConnectionPoint;

    private void Init()
    {
      // get the IConnectionPoint object we need to call the Advise/Unadvise methods on 
      IConnectionPoint pConnectionPoint = null;
      // Identifies the event interface whose connection point is requested; the bytes must match
      // what the server exposes.
      System.Guid srcItf = new System.Guid(new byte[]
          { 0x05, 0x70, 0xd4, 0x18, 0x1b, 0x99, 0xe9, 0x47, 0xa7, 0x23, 0x76, 0x39, 0x00, 0x67, 0xc3, 0xf8 });
      // Throws if the server has no connection point for this interface, leaving the fields below
      // unset.
      m_ConnectionPointContainer.FindConnectionPoint(ref srcItf, out pConnectionPoint);
      m_ConnectionPoint = pConnectionPoint;
      // Created only after the connection point is found, so a failed lookup leaves the list null.
      m_aEventSinkHelpers = new ArrayList();
    }

    /// <summary>
    /// Throws InvalidCastException unless pContainer implements IConnectionPointContainer.
    /// </summary>
    public _DBiBrP417Events_EventProvider(object pContainer)
    {
      // get the IConnectionPointContainer
      m_ConnectionPointContainer = (IConnectionPointContainer)pContainer;
    }

    #region IDisposable Members

    /// <summary>
    /// Performs application-defined tasks associated with freeing, releasing, or resetting unmanaged resources.
    /// </summary>
    public void Dispose()
    {
      typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
      // Runs after the cleanup so the finalizer does not repeat it.
      GC.SuppressFinalize(this);
    }

    #endregion
  }
}
