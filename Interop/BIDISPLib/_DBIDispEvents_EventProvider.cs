/*
 * Connects a COM object's connection-point events to .NET delegates, one event kind per
 * add_/remove_ pair. The constructor keeps the object's IConnectionPointContainer. The first add_
 * call runs Init, which finds the connection point for one fixed outgoing interface and creates a
 * helper list that every event kind shares. Each add_ call advises a new _DBIDispEvents_SinkHelper
 * that holds one delegate and its cookie. Each remove_ call unadvises the first helper whose
 * delegate of that kind equals the handler, and releases the connection point once the list is
 * empty, so the next add_ starts over. All add_ and remove_ methods lock on the instance, and Init
 * runs only inside that lock.
 */
namespace BIDISPLib
{
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Collections;
    using System.Threading;

    internal sealed partial class _DBIDispEvents_EventProvider : _DBIDispEvents_Event, IDisposable
    {
        /// <summary>
        /// Set once by the constructor from the wrapped COM object. Init reads it each time it
        /// looks up the connection point.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one _DBIDispEvents_SinkHelper per successful add_ call, for all event kinds, in
        /// subscription order. It is null before the first add_ and again after the last helper is
        /// removed, which is why every remove_ method tests it for null.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// The connection point that every helper is advised on. Null means not connected: add_
        /// methods test this field, not the list, to decide whether to run Init, and the removal of
        /// the last helper sets it back to null.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Connects lazily to the COM object's event source. It is called only from add_ methods
        /// while the lock is held, and only when m_ConnectionPoint is null, so it never replaces a
        /// connection point that is in use.
        /// </summary>
        private void Init()
        {
            IConnectionPoint ppCP = null;
            Guid gUID;
            // These sixteen bytes form the identifier of the outgoing interface to connect to.
            // Guid(byte[]) requires exactly 16 bytes and throws otherwise.
            byte[] numArray = new byte[0x10];
            numArray[0] = 14;
            numArray[1] = 0x15;
            numArray[2] = 140;
            numArray[3] = 0x20;
            numArray[4] = 0xfd;
            numArray[5] = 20;
            numArray[6] = 190;
            numArray[7] = 0x49;
            numArray[8] = 0x91;
            numArray[9] = 0x95;
            numArray[10] = 0xbc;
            numArray[11] = 0x7a;
            numArray[12] = 0x12;
            numArray[13] = 230;
            numArray[14] = 0xf3;
            numArray[15] = 0x77;
            gUID = new Guid(numArray);
            // Asks the container for the connection point of that interface. If the lookup fails,
            // the exception leaves before the fields below are assigned, so m_ConnectionPoint
            // stays null and the caller's finally block still releases the lock.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref gUID, out ppCP);
            this.m_ConnectionPoint = ppCP;
            // A new list goes with the newly found connection point, so every cookie stored in it
            // comes from an Advise call on the current m_ConnectionPoint.
            this.m_aEventSinkHelpers = new ArrayList();
        }

        /// <summary>
        /// Subscribes one handler to Click. Each call creates its own helper and makes its own
        /// Advise, even for a handler that is already subscribed. Adding the same delegate twice
        /// therefore leaves two helpers holding it, and two remove_Click calls are needed to clear
        /// both.
        /// </summary>
        public void add_Click(_DBIDispEvents_ClickEventHandler handler)
        {
            // Locking on the instance serializes all add_ and remove_ calls, so the null test,
            // Init and the list update below happen as one step. Any outside code that locks on
            // this same object also contends for this lock.
            Monitor.Enter(this);
            try
            {
                // True on the first subscription, and again after the last handler of any kind has
                // been removed.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                // Registers the helper with the COM source. The cookie returned here is the value
                // Unadvise needs later. If Advise throws, the helper is never added to the list,
                // so remove_Click will not find it.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                // The cookie and the delegate are stored on the helper only after Advise returns,
                // and remove_Click depends on both.
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_ClickDelegate = handler;
                // Only helpers that advised without error reach the list, so every entry holds a
                // cookie from m_ConnectionPoint.
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                // Runs even when Init or Advise throws, so a failed subscription does not leave
                // the instance locked.
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes the first Click helper whose delegate equals the handler. Delegate equality
        /// is used, so a newly built delegate over the same method and target still matches. A
        /// handler that was never added, or a call made after everything was removed, changes
        /// nothing.
        /// </summary>
        public void remove_Click(_DBIDispEvents_ClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                // Null before any add_ call and after the last removal; in both cases there is
                // nothing to unadvise.
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        // Helpers created by other add_ methods do not get m_ClickDelegate set, so
                        // they fail this test; that is how one list serves every event kind.
                        if (sinkHelper.m_ClickDelegate != null && sinkHelper.m_ClickDelegate.Equals(handler))
                        {
                            // The entry leaves the list before Unadvise runs. If Unadvise throws,
                            // the entry is already gone and the exception passes out through the
                            // finally block.
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // Passes back the cookie saved by add_Click to detach this one helper.
                            // The other helpers stay advised.
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // Because the count was taken before removal, count <= 1 means the list
                            // is now empty. Example: with helpers [Click, KeyDown], removing Click
                            // sees count = 2 and keeps the connection. Later, removing KeyDown sees
                            // count = 1 and disconnects.
                            if (count <= 1)
                            {
                                // Reached only when the removed helper was the last entry. The
                                // connection point's runtime wrapper is released and both fields
                                // return to null, so the next add_ call of any kind runs Init
                                // again.
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // Stop at one match, because the entries after i have shifted down and
                            // count is stale.
                            break;
                        }
                    }
                }
            }
            finally
            {
                // Releases the lock even if Unadvise or ReleaseComObject throws.
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Follows the same sequence as add_Click, applied to DblClick: connect if needed, advise a
        /// new helper, store its cookie and m_DblClickDelegate, then append it to the shared list.
        /// </summary>
        public void add_DblClick(_DBIDispEvents_DblClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                // Example: with one Click helper already listed, this Advise adds a second sink on
                // the same connection point, and the list grows to two entries.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_DblClickDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the first helper whose m_DblClickDelegate equals the handler. If that helper was
        /// the only entry in the shared list, it then disconnects entirely.
        /// </summary>
        public void remove_DblClick(_DBIDispEvents_DblClickEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    // count is the size of the whole shared list, not the number of DblClick
                    // helpers. Example: one DblClick helper plus two Click helpers give count = 3,
                    // so removing the DblClick handler keeps the connection.
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_DblClickDelegate != null && sinkHelper.m_DblClickDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // Example: with the list [DblClick], count = 1. After removal the list
                            // is empty, the connection point is released, and the next add_ call
                            // reconnects.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // Only one match is removed per call, so a handler added twice still
                            // has one helper after this call.
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a KeyDown handler through its own sink helper. A null handler is not
        /// rejected: the helper is advised and stored with a null m_KeyDownDelegate, and no remove_
        /// call can match it later, because every remove_ method skips null delegates.
        /// </summary>
        public void add_KeyDown(_DBIDispEvents_KeyDownEventHandler handler)
        {
            // The same lock guards every add_ and remove_ method, so a KeyDown subscription cannot
            // interleave with a removal that is releasing the connection point.
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                // Once the check above has passed, m_ConnectionPoint is the connection point
                // shared by every event kind; KeyDown has no connection of its own.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_KeyDownDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes a KeyDown handler. Passing null never matches, because helpers with a null
        /// m_KeyDownDelegate are skipped.
        /// </summary>
        public void remove_KeyDown(_DBIDispEvents_KeyDownEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    // The loop scans helpers in subscription order, so when a handler was added
                    // more than once, the oldest matching KeyDown helper is the one removed.
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_KeyDownDelegate != null && sinkHelper.m_KeyDownDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // Example: a handler added twice gets cookies from two Advise calls.
                            // This call unadvises the first helper's cookie, and the second helper
                            // stays advised.
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a KeyPress handler. The helper is appended after every existing helper,
        /// whatever its event kind, so list order is plain subscription order.
        /// </summary>
        public void add_KeyPress(_DBIDispEvents_KeyPressEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                // Example: after remove_ calls have emptied the list, m_ConnectionPoint is null
                // again. This add_KeyPress then calls Init, which looks up the connection point
                // anew and starts a new list.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                // If the COM source refuses the advise, the exception leaves this method before
                // the helper is stored. The connection point found by Init stays set for later
                // calls.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_KeyPressDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes one KeyPress helper that matches the handler, and disconnects when no
        /// helpers remain.
        /// </summary>
        public void remove_KeyPress(_DBIDispEvents_KeyPressEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        // Equals on a delegate compares its target and method. A multicast handler
                        // matches only a stored delegate with the same invocation list.
                        if (sinkHelper.m_KeyPressDelegate != null && sinkHelper.m_KeyPressDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvise runs while the lock is held, so no concurrent add_ can
                            // advise on a connection point that this call is about to release.
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                // Only the connection point's wrapper is released.
                                // m_ConnectionPointContainer is kept, so a later Init can look the
                                // connection point up again.
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a KeyUp handler on the shared connection point, making the connection first
        /// if none exists.
        /// </summary>
        public void add_KeyUp(_DBIDispEvents_KeyUpEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                // Init is called inside the try, so the finally block releases the lock if the
                // lookup throws.
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                // The cookie local only receives Advise's out value before it is copied to the
                // helper.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_KeyUpDelegate = handler;
                // Example: the list [Click] becomes [Click, KeyUp], with two different cookies
                // from the same connection point.
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes a KeyUp handler. A handler that was never added leaves both the list and
        /// the connection unchanged.
        /// </summary>
        public void remove_KeyUp(_DBIDispEvents_KeyUpEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        // Each call removes at most one KeyUp helper, so a handler added three
                        // times takes three calls to clear.
                        if (sinkHelper.m_KeyUpDelegate != null && sinkHelper.m_KeyUpDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // Example: with the list [KeyUp], count = 1, so removing its only
                            // entry releases the connection point and sets both fields to null.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a MouseDown handler by advising a new sink helper that carries the handler in
        /// m_MouseDownDelegate.
        /// </summary>
        public void add_MouseDown(_DBIDispEvents_MouseDownEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                // The whole add runs under the lock, so no removal can set m_ConnectionPoint to
                // null between the check above and this call.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_MouseDownDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds and detaches the first MouseDown helper for the handler. Helpers of other events
        /// are left alone unless this helper was the last entry.
        /// </summary>
        public void remove_MouseDown(_DBIDispEvents_MouseDownEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_MouseDownDelegate != null && sinkHelper.m_MouseDownDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // The cookie identifies the Advise made in add_MouseDown; passing it
                            // back detaches exactly that helper.
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                // The release happens in the same locked step as the removal, so
                                // no add_ call sees a released connection point that is still
                                // stored in the field.
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a MouseMove handler. Like every add_ method, it returns only after the helper
        /// is advised and listed; otherwise it throws and leaves the list unchanged.
        /// </summary>
        public void add_MouseMove(_DBIDispEvents_MouseMoveEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_MouseMoveDelegate = handler;
                // After this, the list holds one more entry, and a later remove_ call uses that
                // larger count when deciding whether to disconnect.
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes the first matching MouseMove helper. Once the last helper of any kind is
        /// removed, the fields reset and the next subscription reconnects.
        /// </summary>
        public void remove_MouseMove(_DBIDispEvents_MouseMoveEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        // The cast expects every list entry to be a _DBIDispEvents_SinkHelper.
                        // That holds because only the add_ methods put entries in the list.
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_MouseMoveDelegate != null && sinkHelper.m_MouseMoveDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a MouseUp handler. Its helper shares the connection point and list with every
        /// other event kind.
        /// </summary>
        public void add_MouseUp(_DBIDispEvents_MouseUpEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Only the MouseUp field of this helper is set, so remove_MouseUp is the only
                // remove_ method that can match it.
                sinkHelper.m_MouseUpDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes the first MouseUp helper equal to the handler, and releases the connection
        /// point when it removes the last entry.
        /// </summary>
        public void remove_MouseUp(_DBIDispEvents_MouseUpEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_MouseUpDelegate != null && sinkHelper.m_MouseUpDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // Example: with the list [MouseUp, Paint], removing the MouseUp
                            // handler sees count = 2 and keeps the connection for the Paint
                            // helper.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a Change handler; the connection is made on demand the first time any handler
        /// is added.
        /// </summary>
        public void add_Change(_DBIDispEvents_ChangeEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                // Every helper advised here gets its own cookie, even when it holds the same
                // handler as an earlier helper.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_ChangeDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes a Change handler. When the list is null, the method returns without
        /// touching m_ConnectionPoint.
        /// </summary>
        public void remove_Change(_DBIDispEvents_ChangeEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_ChangeDelegate != null && sinkHelper.m_ChangeDelegate.Equals(handler))
                        {
                            // Removing by index keeps the other helpers in their subscription
                            // order.
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a Resize handler with the same advise-then-record sequence as the other add_
        /// methods.
        /// </summary>
        public void add_Resize(_DBIDispEvents_ResizeEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                // If this is the first subscription, Init has just found the connection point, and
                // this Advise is the first one made on it.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_ResizeDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes a Resize handler. Helpers holding other delegates stay in the list and stay
        /// advised.
        /// </summary>
        public void remove_Resize(_DBIDispEvents_ResizeEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_ResizeDelegate != null && sinkHelper.m_ResizeDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // The test uses the count taken before removal; a value of 1 or less
                            // means this call emptied the list.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes an Error handler. Like the other events, it gets its own helper and cookie
        /// and does not share a helper with other handlers.
        /// </summary>
        public void add_Error(_DBIDispEvents_ErrorEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_ErrorDelegate = handler;
                // The list is non-null here, because Init runs whenever the connection point was
                // missing.
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes an Error handler. When no helper matches, the loop finishes and nothing is
        /// unadvised or released.
        /// </summary>
        public void remove_Error(_DBIDispEvents_ErrorEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_ErrorDelegate != null && sinkHelper.m_ErrorDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // The helper is detached from the COM source only after it has left
                            // the list.
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes an HScroll handler, connecting first if no connection point is held.
        /// </summary>
        public void add_HScroll(_DBIDispEvents_HScrollEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Storing the delegate in the HScroll field is what ties this helper to
                // remove_HScroll later.
                sinkHelper.m_HScrollDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes the first HScroll helper matching the handler, and disconnects if it was
        /// the only entry.
        /// </summary>
        public void remove_HScroll(_DBIDispEvents_HScrollEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_HScrollDelegate != null && sinkHelper.m_HScrollDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                // After this release, any add_ call reconnects through Init.
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a VScroll handler through a new advised helper appended to the shared list.
        /// </summary>
        public void add_VScroll(_DBIDispEvents_VScrollEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                // Example: a VScroll handler added after a single HScroll handler is advised on
                // the same connection point, and the list grows from 1 to 2.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_VScrollDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes the first VScroll helper whose delegate equals the handler.
        /// </summary>
        public void remove_VScroll(_DBIDispEvents_VScrollEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_VScrollDelegate != null && sinkHelper.m_VScrollDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // Breaking after one match keeps a handler that was added twice
                            // subscribed once.
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a Paint handler. Like every add_ method, it runs entirely under the instance
        /// lock.
        /// </summary>
        public void add_Paint(_DBIDispEvents_PaintEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_PaintDelegate = handler;
                // Appending keeps the entry count in step with the number of Advise calls that
                // succeeded.
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes a Paint handler, and releases the connection point when the list becomes
        /// empty.
        /// </summary>
        public void remove_Paint(_DBIDispEvents_PaintEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_PaintDelegate != null && sinkHelper.m_PaintDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            // Passing back the helper's own cookie ensures only this subscription
                            // is detached.
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a Cutting handler, connecting lazily through Init on the first subscription.
        /// </summary>
        public void add_Cutting(_DBIDispEvents_CuttingEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The delegate is stored in the Cutting field only; every other delegate field of
                // this helper is left unset by this method.
                sinkHelper.m_CuttingDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes the first Cutting helper equal to the handler, and does nothing when the
        /// list is null.
        /// </summary>
        public void remove_Cutting(_DBIDispEvents_CuttingEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_CuttingDelegate != null && sinkHelper.m_CuttingDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                // Example: with the list [Cutting], removing its handler releases
                                // the connection point, and a later add_Crop calls Init again.
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a Crop handler with its own helper and cookie on the shared connection point.
        /// </summary>
        public void add_Crop(_DBIDispEvents_CropEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Setting the delegate after Advise means the helper's cookie and handler are both
                // recorded before the helper becomes visible in the list.
                sinkHelper.m_CropDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes a Crop handler. Handlers of other events keep their helpers.
        /// </summary>
        public void remove_Crop(_DBIDispEvents_CropEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_CropDelegate != null && sinkHelper.m_CropDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // A count of two or more before removal leaves at least one helper, so
                            // the connection is kept.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a NoCut handler by advising and listing a new helper.
        /// </summary>
        public void add_NoCut(_DBIDispEvents_NoCutEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Only the NoCut field is set here, so only remove_NoCut can later select this
                // helper.
                sinkHelper.m_NoCutDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes the first NoCut helper equal to the handler; later duplicates stay.
        /// </summary>
        public void remove_NoCut(_DBIDispEvents_NoCutEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_NoCutDelegate != null && sinkHelper.m_NoCutDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // When the last entry goes, both fields return to null together, which
                            // is the state the add_ methods treat as not connected.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SelectImgArea handler; a first subscription also establishes the
        /// connection.
        /// </summary>
        public void add_SelectImgArea(_DBIDispEvents_SelectImgAreaEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The handler is kept on the helper and is later compared by remove_SelectImgArea
                // using Equals.
                sinkHelper.m_SelectImgAreaDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes a SelectImgArea handler, releasing the connection point if this empties the
        /// list.
        /// </summary>
        public void remove_SelectImgArea(_DBIDispEvents_SelectImgAreaEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_SelectImgAreaDelegate != null && sinkHelper.m_SelectImgAreaDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // Example: helpers [Resize, SelectImgArea] give count = 2 when
                            // SelectImgArea is removed, so the connection stays for Resize.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a SelectClientArea handler on the shared connection point.
        /// </summary>
        public void add_SelectClientArea(_DBIDispEvents_SelectClientAreaEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Recording the delegate on the same helper as its cookie lets
                // remove_SelectClientArea find both in one lookup.
                sinkHelper.m_SelectClientAreaDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes the first SelectClientArea helper for the handler.
        /// </summary>
        public void remove_SelectClientArea(_DBIDispEvents_SelectClientAreaEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_SelectClientAreaDelegate != null && sinkHelper.m_SelectClientAreaDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // Disconnecting here returns the instance to its state before the
                            // first add_ call.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Subscribes a ZoomWithMouseDone handler; its helper joins the one list that all event
        /// kinds share.
        /// </summary>
        public void add_ZoomWithMouseDone(_DBIDispEvents_ZoomWithMouseDoneEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    this.Init();
                }
                _DBIDispEvents_SinkHelper sinkHelper = new _DBIDispEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The ZoomWithMouseDone field links this helper to the matching remove_ method.
                sinkHelper.m_ZoomWithMouseDoneDelegate = handler;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unsubscribes the first ZoomWithMouseDone helper equal to the handler, and disconnects
        /// when the list empties.
        /// </summary>
        public void remove_ZoomWithMouseDone(_DBIDispEvents_ZoomWithMouseDoneEventHandler handler)
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_aEventSinkHelpers != null)
                {
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; i < count; i++)
                    {
                        _DBIDispEvents_SinkHelper sinkHelper = (_DBIDispEvents_SinkHelper)this.m_aEventSinkHelpers[i];
                        if (sinkHelper.m_ZoomWithMouseDoneDelegate != null && sinkHelper.m_ZoomWithMouseDoneDelegate.Equals(handler))
                        {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // As in every remove_ method, this decides whether the connection
                            // point is released together with the list.
                            if (count <= 1)
                            {
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
            finally
            {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Stores the container and nothing more; no COM connection is made until the first add_
        /// call.
        /// </summary>
        public _DBIDispEvents_EventProvider(object RCWObject)
        {
            // The cast asks the object for IConnectionPointContainer and throws
            // InvalidCastException if the object does not provide it.
            this.m_ConnectionPointContainer = (IConnectionPointContainer)RCWObject;
        }

        public void Dispose()
        {
            // Runs the finalization work on demand. The MethodInfo for Object.Finalize is invoked
            // on this instance, and reflection dispatches virtually, so any Finalize override on
            // the runtime type runs instead of the empty base method.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            // Finalization has just been run by hand, so the object is taken off the finalization
            // queue to keep the garbage collector from running it a second time.
            GC.SuppressFinalize(this);
        }
    }
}
