/*
 * Connects .NET event subscriptions to a COM connection point on the container object passed to
 * the constructor. Each event's add accessor looks up the connection point through Init if none is
 * held yet. It then registers a new _DImageViewerEvents_SinkHelper with Advise, stores the
 * returned cookie and the handler on that helper, and appends the helper to a shared list. Each
 * remove accessor finds the first helper whose field for that event equals the handler, drops it
 * and calls Unadvise with its cookie. Removing the last helper, or calling Dispose, releases the
 * connection point, so a later subscription starts again from Init.
 */
namespace ImageViewerLib {
    internal sealed partial class _DImageViewerEvents_EventProvider : _DImageViewerEvents_Event, System.IDisposable {
        /// <summary>
        /// Looks up the connection point on the stored container and starts an empty helper list.
        /// Callers invoke it only while m_ConnectionPoint is null. At those times the list is also
        /// null: either nothing has been subscribed yet, or the last remove or Dispose has cleared
        /// both fields together. So no registered helper is lost.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pLocalVar;
            // The sixteen bytes form the interface identifier passed to FindConnectionPoint. They
            // are used exactly as written; changing any byte asks the container for a different
            // connection point.
            System.Guid id = new System.Guid(new byte[] {
                    181,
                    87,
                    116,
                    151,
                    60,
                    15,
                    134,
                    77,
                    171,
                    72,
                    24,
                    22,
                    200,
                    55,
                    69,
                    19});
            // If the container has no matching connection point, or the container field is null,
            // the call throws. m_ConnectionPoint then stays null and the list is untouched, so the
            // subscribing add accessor fails without leaving partial state.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref id, out pLocalVar);
            // The out value goes through a local first, so the field is set only after the lookup
            // has returned.
            this.m_ConnectionPoint = pLocalVar;
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        /// <summary>
        /// Assigned once by the constructor and kept for the instance's lifetime. Init may query it
        /// again after each release, so it must remain valid as long as subscriptions can be added.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Holds one helper per successful Advise, in subscription order. It is null exactly when
        /// m_ConnectionPoint is null, and every accessor and Dispose relies on that pairing.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Non-null only between a successful Init and the release done by the last remove or by
        /// Dispose. Add accessors test this field, while remove accessors test the list.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Every event below repeats this add/remove pattern and differs only in which delegate
        /// field of the helper it fills and compares. A change made here usually has to be made in
        /// all of them.
        /// </summary>
        public event _DImageViewerEvents_onClickEventHandler onClick {
            add {
                // Locking on the instance serializes all add and remove accessors and Dispose.
                // This keeps the cookie list, the connection point and the null pairing consistent
                // when subscribers run on different threads.
                lock (this) {
                    // The first subscription to any event opens the connection point. Later
                    // subscriptions reuse it, whichever event they belong to.
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    // Every subscription gets its own helper and its own Advise cookie. For
                    // example, two onClick handlers plus one onScrollWheel handler give three
                    // helpers and three cookies in the list.
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    // Advise runs before the helper is added to the list. If it throws, the helper
                    // is simply dropped and the list holds no cookie that was never granted.
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    // The cookie is what Unadvise needs later, so losing it would leave the sink
                    // registered with no way to detach it.
                    helper.m_dwCookie = cookie;
                    // Only the onClick field of this helper is assigned here. The other
                    // event-specific remove accessors skip this helper because their own field
                    // test at the null check does not match it.
                    helper.m_onClickDelegate = value;
                    // Appending keeps subscription order, which decides which duplicate a later
                    // remove finds first.
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    // A null list means nothing is subscribed, so removing a handler that was
                    // never added, or removing after Dispose, does nothing.
                    if ((this.m_aEventSinkHelpers != null)) {
                        // The size is captured before any removal. The loop breaks right after its
                        // only RemoveAt, so the shifted indices are never read with the stale
                        // bound.
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            // Delegate.Equals compares target and method, so a newly created
                            // delegate for the same method and object still matches. A handler
                            // never added finds no match and the call does nothing.
                            if (((helper.m_onClickDelegate != null) && helper.m_onClickDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                // The helper is unlinked from the list before Unadvise. If
                                // Unadvise throws, the list no longer holds the helper, but the
                                // connection point stays open for the others.
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Count is the size before RemoveAt, so a value of 1 means the
                                // list is now empty. With three helpers, the first two removals
                                // keep the connection point, and the third releases it and nulls
                                // both fields.
                                if ((count <= 1)) {
                                    // Releasing the runtime wrapper here is what lets the next add
                                    // call Init and fetch a fresh connection point from the
                                    // container.
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                // Only the earliest matching helper is removed. A handler added
                                // twice needs two removes, and the first one detaches the older
                                // cookie.
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme as onClick, using the helper's m_onDoubleClickDelegate field. Its helpers
        /// share the one list and connection point with every other event.
        /// </summary>
        public event _DImageViewerEvents_onDoubleClickEventHandler onDoubleClick {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    // This cookie comes from the same connection point as all other events'
                    // cookies, so it stays valid only until that point is released.
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onDoubleClickDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            // Only helpers created by this event's add accessor have this field
                            // set here, so handlers of other events are never removed by mistake.
                            if (((helper.m_onDoubleClickDelegate != null) && helper.m_onDoubleClickDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onImageReceivedDelegate; subscribing here alone is
        /// enough to open the connection point.
        /// </summary>
        public event _DImageViewerEvents_onImageReceivedEventHandler onImageReceived {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onImageReceivedDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((helper.m_onImageReceivedDelegate != null) && helper.m_onImageReceivedDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Releasing happens when this removal empties the list, even if
                                // the emptied helper belonged to another event; all events share
                                // the one connection point.
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onConnectResponseReceivedDelegate and appending
        /// one helper per subscription.
        /// </summary>
        public event _DImageViewerEvents_onConnectResponseReceivedEventHandler onConnectResponseReceived {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onConnectResponseReceivedDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            // The null check guards helpers of other events, whose field for this
                            // event is not assigned by their add accessor.
                            if (((helper.m_onConnectResponseReceivedDelegate != null) && helper.m_onConnectResponseReceivedDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onConnectionLostDelegate; the helper's cookie is
        /// the only link used to detach it.
        /// </summary>
        public event _DImageViewerEvents_onConnectionLostEventHandler onConnectionLost {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onConnectionLostDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((helper.m_onConnectionLostDelegate != null) && helper.m_onConnectionLostDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // With one onConnectionLost helper and one onClick helper,
                                // removing this handler sees count 2 and keeps the connection
                                // point.
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onExportCompletedDelegate.
        /// </summary>
        public event _DImageViewerEvents_onExportCompletedEventHandler onExportCompleted {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    // The delegate is attached after Advise succeeds; a failed Advise leaves
                    // nothing to clean up here.
                    helper.m_onExportCompletedDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((helper.m_onExportCompletedDelegate != null) && helper.m_onExportCompletedDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onAlarmsReceivedDelegate; adding the same handler
        /// twice yields two helpers and two cookies.
        /// </summary>
        public event _DImageViewerEvents_onAlarmsReceivedEventHandler onAlarmsReceived {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onAlarmsReceivedDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((helper.m_onAlarmsReceivedDelegate != null) && helper.m_onAlarmsReceivedDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                // Unadvise uses the cookie saved at subscription, so each removal
                                // detaches exactly one sink registration.
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onAviInfoReceivedDelegate.
        /// </summary>
        public event _DImageViewerEvents_onAviInfoReceivedEventHandler onAviInfoReceived {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onAviInfoReceivedDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            // Matching uses delegate equality on this event's field only, so
                            // another event's helper holding the same method is left alone.
                            if (((helper.m_onAviInfoReceivedDelegate != null) && helper.m_onAviInfoReceivedDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onMouseControlledPtzCenterDelegate.
        /// </summary>
        public event _DImageViewerEvents_onMouseControlledPtzCenterEventHandler onMouseControlledPtzCenter {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onMouseControlledPtzCenterDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((helper.m_onMouseControlledPtzCenterDelegate != null) && helper.m_onMouseControlledPtzCenterDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // The pre-removal size of 1 is the only case that releases; any
                                // larger size leaves the shared point open for remaining helpers.
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onMouseControlledPtzRectangleDelegate.
        /// </summary>
        public event _DImageViewerEvents_onMouseControlledPtzRectangleEventHandler onMouseControlledPtzRectangle {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onMouseControlledPtzRectangleDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            // Returns on the first match, so the loop never examines helpers added
                            // after the matching one.
                            if (((helper.m_onMouseControlledPtzRectangleDelegate != null) && helper.m_onMouseControlledPtzRectangleDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onScrollWheelDelegate.
        /// </summary>
        public event _DImageViewerEvents_onScrollWheelEventHandler onScrollWheel {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onScrollWheelDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((helper.m_onScrollWheelDelegate != null) && helper.m_onScrollWheelDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                // Removing an onScrollWheel handler from a list of three (two
                                // onClick, one onScrollWheel) finds it at index 2, unadvises its
                                // cookie and keeps the connection point.
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onMiddleButtonClickDelegate.
        /// </summary>
        public event _DImageViewerEvents_onMiddleButtonClickEventHandler onMiddleButtonClick {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onMiddleButtonClickDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((helper.m_onMiddleButtonClickDelegate != null) && helper.m_onMiddleButtonClickDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Because the list and the connection point are cleared together,
                                // the next add on any event runs Init and builds a new list.
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onRecordedImageDisplayedDelegate.
        /// </summary>
        public event _DImageViewerEvents_onRecordedImageDisplayedEventHandler onRecordedImageDisplayed {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onRecordedImageDisplayedDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((helper.m_onRecordedImageDisplayedDelegate != null) && helper.m_onRecordedImageDisplayedDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                // The helper is already out of the list when Unadvise runs, so a
                                // throwing Unadvise cannot leave this helper for Dispose to
                                // unadvise again.
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onGridMaskChangedDelegate.
        /// </summary>
        public event _DImageViewerEvents_onGridMaskChangedEventHandler onGridMaskChanged {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onGridMaskChangedDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            // A handler that matches nothing leaves the list, the cookies and the
                            // connection point untouched.
                            if (((helper.m_onGridMaskChangedDelegate != null) && helper.m_onGridMaskChangedDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onLiveImageDisplayedDelegate.
        /// </summary>
        public event _DImageViewerEvents_onLiveImageDisplayedEventHandler onLiveImageDisplayed {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    // Each helper carries exactly one assigned delegate, the one for the event
                    // whose accessor created it.
                    helper.m_onLiveImageDisplayedDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((helper.m_onLiveImageDisplayedDelegate != null) && helper.m_onLiveImageDisplayedDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onRightClickDelegate.
        /// </summary>
        public event _DImageViewerEvents_onRightClickEventHandler onRightClick {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onRightClickDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            // Removing under the same lock as add means a concurrent subscription
                            // cannot see the list between RemoveAt and the release below.
                            if (((helper.m_onRightClickDelegate != null) && helper.m_onRightClickDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onLiveInformationStatePackageChangedDelegate.
        /// </summary>
        public event _DImageViewerEvents_onLiveInformationStatePackageChangedEventHandler onLiveInformationStatePackageChanged {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onLiveInformationStatePackageChangedDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((helper.m_onLiveInformationStatePackageChangedDelegate != null) && helper.m_onLiveInformationStatePackageChangedDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Count here is the list size read before this removal, not after
                                // it.
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onPresetListReceivedDelegate.
        /// </summary>
        public event _DImageViewerEvents_onPresetListReceivedEventHandler onPresetListReceived {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onPresetListReceivedDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            // The first helper in subscription order whose field equals the
                            // handler is the one detached.
                            if (((helper.m_onPresetListReceivedDelegate != null) && helper.m_onPresetListReceivedDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Same scheme, storing the handler in m_onSetPresetResponseReceivedDelegate; this is the
        /// last event declared.
        /// </summary>
        public event _DImageViewerEvents_onSetPresetResponseReceivedEventHandler onSetPresetResponseReceived {
            add {
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    _DImageViewerEvents_SinkHelper helper = new _DImageViewerEvents_SinkHelper();
                    int cookie;
                    this.m_ConnectionPoint.Advise(helper, out cookie);
                    helper.m_dwCookie = cookie;
                    helper.m_onSetPresetResponseReceivedDelegate = value;
                    this.m_aEventSinkHelpers.Add(helper);
                }
            }
            remove {
                lock (this) {
                    if ((this.m_aEventSinkHelpers != null)) {
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int i = 0; (i < count); i++) {
                            _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                            if (((helper.m_onSetPresetResponseReceivedDelegate != null) && helper.m_onSetPresetResponseReceivedDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(i);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // A size of 1 means this removal leaves the list empty, so the
                                // shared connection point is released and both fields are reset to
                                // null.
                                if ((count <= 1)) {
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// Only stores the container; no connection point is opened until the first add accessor
        /// runs Init.
        /// </summary>
        public _DImageViewerEvents_EventProvider(object container) {
            // The cast throws at construction if the object does not expose
            // IConnectionPointContainer. A null container passes the cast and fails only later,
            // inside Init.
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        
        /// <summary>
        /// This unadvises every sink and releases the connection point, then calls SuppressFinalize,
        /// so the garbage collector does not run the finalizer for this instance.
        /// </summary>
        public void Dispose() {
            // Takes the same lock as the accessors, so no subscription can be added or removed
            // while the sinks are being detached.
            lock (this) {
                // With no open connection point the list is null too, so there is nothing to
                // unadvise and only SuppressFinalize runs.
                if ((this.m_ConnectionPoint != null)) {
                    // Every helper still in the list holds a cookie from the current connection
                    // point, whichever event it was created for.
                    int count = this.m_aEventSinkHelpers.Count;
                    for (int i = 0; (i < count); i++) {
                        _DImageViewerEvents_SinkHelper helper = ((_DImageViewerEvents_SinkHelper)(this.m_aEventSinkHelpers[i]));
                        // Helpers stay in the list during the loop and the whole list is dropped
                        // afterwards. An exception here skips the release, so both fields keep
                        // their values.
                        this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    }
                    // The same release used by the last remove. Afterwards an add accessor would
                    // reopen the connection point through Init.
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                    this.m_ConnectionPoint = null;
                    // Clearing both fields restores the paired-null state, so a second Dispose or
                    // any later remove does nothing.
                    this.m_aEventSinkHelpers = null;
                }
            }
            // Runs whether or not a connection point was open, and outside the lock.
            System.GC.SuppressFinalize(this);
        }
    }
}
