/*
 * Bridges .NET event subscriptions to a COM connection point on the object passed to the
 * constructor. Adding a handler looks up the connection point if needed, advises a new sink helper
 * that holds the delegate and its cookie, and records that helper in a list. Removing a handler
 * unadvises the first helper whose delegate is equal; when the last one goes, the connection point
 * is released and both fields reset, so the next add starts over. Dispose unadvises every
 * remaining helper and releases the connection point, and all three methods lock on the instance.
 */
namespace LIVEACTIVEXLib {
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Threading;
    
    
    /// <summary>
    ///EventProvider implementation for _DLiveActiveXEvents
    ///</summary>
    internal sealed partial class _DLiveActiveXEvents_EventProvider : LIVEACTIVEXLib._DLiveActiveXEvents_Event, System.IDisposable {
        
        /// <summary>
        /// Set once by the constructor, where the cast throws if the object does not implement
        /// IConnectionPointContainer.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Holds one sink helper per added handler, in add order; it is null until the first add
        /// and again after the last removal or Dispose.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// A null value here is what tells add_OnEvent that Init must run before the next Advise.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;
        
        // This method encapsulates all the connection steps done when the caller tries  
        // to subscribe to an event.
        private void Init() {
            IConnectionPoint pCP = null;
            // Interface id of the event interface whose connection point is requested.
            Guid tmp_guid = new System.Guid(new byte[] { 0x73, 0x60, 0xC9, 0x3F, 0x1F, 0x0A, 0x47, 0x46, 0x96, 0x78, 0x7B, 0xA7, 0x2B, 0x49, 0x46, 0xA2 });
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tmp_guid, out pCP);
            this.m_ConnectionPoint = pCP;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        public void add_OnEvent(_DLiveActiveXEvents_OnEventEventHandler eventDelegate) {
            Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                LIVEACTIVEXLib._DLiveActiveXEvents_SinkHelper sinkHelper = new LIVEACTIVEXLib._DLiveActiveXEvents_SinkHelper();
                int cookie = 0;
                // Advise returns the cookie that Unadvise later needs, so it is stored on the
                // helper.
                this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnEventDelegate = eventDelegate;
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        public void remove_OnEvent(_DLiveActiveXEvents_OnEventEventHandler eventDelegate) {
            Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int sinkCount = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; (i < sinkCount); i = (i + 1)) {
                        LIVEACTIVEXLib._DLiveActiveXEvents_SinkHelper sinkHelper = ((LIVEACTIVEXLib._DLiveActiveXEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        if (((sinkHelper.m_OnEventDelegate != null) 
                                    && sinkHelper.m_OnEventDelegate.Equals(eventDelegate))) {
                            this.m_aEventSinkHelpers.RemoveAt(i);
                            this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                            // sinkCount was read before RemoveAt, so 1 means the list is now
                            // empty; after adding A and B, removing B sees 2 and the connection
                            // point stays.
                            if ((sinkCount == 1)) {
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                            }
                            // Only the first equal delegate is removed, so a handler added twice
                            // needs two removals.
                            break;
                        }
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        public _DLiveActiveXEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }

        public void Dispose() {
            Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint != null)) {
                    int sinkCount = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; (i < sinkCount); i = (i + 1)) {
                        LIVEACTIVEXLib._DLiveActiveXEvents_SinkHelper sinkHelper = ((LIVEACTIVEXLib._DLiveActiveXEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                    }
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                    this.m_ConnectionPoint = null;
                    this.m_aEventSinkHelpers = null;
                }
            }
            finally {
                Monitor.Exit(this);
            }
            System.GC.SuppressFinalize(this);
        }
    }
}
