/*
 * Connects .NET event subscriptions to a COM connection point. Each handler added to either event
 * gets its own sink object, which is registered with Advise and kept in a list together with the
 * cookie that Unadvise needs later. The connection point is looked up from the container on the
 * first add, and released when the last registered sink is removed, so the next add looks it up
 * again. Both events share one connection point, one sink list and one lock on the provider
 * instance.
 */
namespace BIDIBLib {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Collections;
    
    
    internal sealed partial class _DBIDIBEvents_EventProvider : _DBIDIBEvents_Event, IDisposable {
        
        /// <summary>
        /// Cast in the constructor, so an object that is not a container fails there rather than at
        /// the first subscription.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Null until the first add and again after the last sink is removed; both remove accessors
        /// treat null as nothing to do.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Null means not looked up yet or already released; each add accessor tests this to decide
        /// whether to call Init.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;
        
        private void Init() {
            IConnectionPoint tempConnectionPoint = null;
            // The interface identifier of the event interface, passed to FindConnectionPoint.
            Guid tempGuid = new Guid(new byte[] {
                        186,
                        207,
                        52,
                        86,
                        158,
                        98,
                        121,
                        74,
                        147,
                        28,
                        153,
                        242,
                        206,
                        99,
                        198,
                        49});
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tempGuid, out tempConnectionPoint);
            this.m_ConnectionPoint = tempConnectionPoint;
            // A fresh empty list; the earlier list, if any, was dropped when its last sink was
            // removed.
            this.m_aEventSinkHelpers = new ArrayList();
        }
        
        public event _DBIDIBEvents_URLLoadImageCompleteEventHandler URLLoadImageComplete {
            add {
                lock(this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    // One sink per handler, so each subscription has its own cookie and can be
                    // unadvised on its own.
                    _DBIDIBEvents_SinkHelper tempSinkHelper = new _DBIDIBEvents_SinkHelper();
                    int tempCookie = 0;
                    // The delegate is stored only after Advise, but the sink checks for null, so
                    // an early callback does nothing.
                    this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                    tempSinkHelper.m_dwCookie = tempCookie;
                    tempSinkHelper.m_URLLoadImageCompleteDelegate = value;
                    this.m_aEventSinkHelpers.Add(tempSinkHelper);
                }
            }
            remove {
                lock(this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int tempCount = this.m_aEventSinkHelpers.Count;
                        int tempIndex = 0;
                        if ((0 < tempCount)) {
                            do {
                                _DBIDIBEvents_SinkHelper tempSinkHelper = ((_DBIDIBEvents_SinkHelper)(this.m_aEventSinkHelpers[tempIndex]));
                                // Sinks made for the other event have null here and are skipped.
                                // If the same handler was added twice, one remove detaches only
                                // the first match.
                                if (((tempSinkHelper.m_URLLoadImageCompleteDelegate != null) 
                                            && tempSinkHelper.m_URLLoadImageCompleteDelegate.Equals(value))) {
                                    this.m_aEventSinkHelpers.RemoveAt(tempIndex);
                                    this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                                    // tempCount was read before RemoveAt, so 1 means the list is
                                    // now empty.
                                    if ((tempCount == 1)) {
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                    }
                                    // Leaving the loop is required: RemoveAt shifted the later
                                    // items and tempCount no longer matches the list.
                                    break;
                                }
                                tempIndex = (tempIndex + 1);
                            }
                            while ((tempIndex < tempCount));
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same add and remove pattern as URLLoadImageComplete, but matching on the other delegate
        /// field of the sink.
        /// </summary>
        public event _DBIDIBEvents_URLDownloadImageFileCompleteEventHandler URLDownloadImageFileComplete {
            add {
                lock(this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DBIDIBEvents_SinkHelper tempSinkHelper = new _DBIDIBEvents_SinkHelper();
                    int tempCookie = 0;
                    this.m_ConnectionPoint.Advise(tempSinkHelper, out tempCookie);
                    tempSinkHelper.m_dwCookie = tempCookie;
                    tempSinkHelper.m_URLDownloadImageFileCompleteDelegate = value;
                    this.m_aEventSinkHelpers.Add(tempSinkHelper);
                }
            }
            remove {
                lock(this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int tempCount = this.m_aEventSinkHelpers.Count;
                        int tempIndex = 0;
                        if ((0 < tempCount)) {
                            do {
                                _DBIDIBEvents_SinkHelper tempSinkHelper = ((_DBIDIBEvents_SinkHelper)(this.m_aEventSinkHelpers[tempIndex]));
                                if (((tempSinkHelper.m_URLDownloadImageFileCompleteDelegate != null) 
                                            && tempSinkHelper.m_URLDownloadImageFileCompleteDelegate.Equals(value))) {
                                    this.m_aEventSinkHelpers.RemoveAt(tempIndex);
                                    this.m_ConnectionPoint.Unadvise(tempSinkHelper.m_dwCookie);
                                    if ((tempCount == 1)) {
                                        Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                        this.m_ConnectionPoint = null;
                                        this.m_aEventSinkHelpers = null;
                                    }
                                    break;
                                }
                                tempIndex = (tempIndex + 1);
                            }
                            while ((tempIndex < tempCount));
                        }
                    }
                }
            }
        }
        
        public _DBIDIBEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((IConnectionPointContainer)(container));
        }
        
        public void Dispose() {
            // Calls the Finalize method declared on Object through reflection on this instance,
            // then removes it from the finalization queue.
            typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            GC.SuppressFinalize(this);
        }
    }
}
