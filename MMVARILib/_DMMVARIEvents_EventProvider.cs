/*
 * Bridges .NET event subscriptions to a COM connection point. Each add_ method looks up the
 * connection point on the constructor's container when none is held, then advises a new sink
 * helper that carries just that one handler. The helper is stored together with its cookie. Each
 * remove_ method drops the first helper whose matching delegate equals the handler and unadvises
 * its cookie. When that was the last stored helper, the connection point goes to
 * ReleaseConnectionPoint and both fields are cleared, so the next add starts over with Init. Every
 * add and remove method locks on the instance.
 */
namespace MMVARILib {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Collections;
    
    
    internal sealed partial class _DMMVARIEvents_EventProvider : _DMMVARIEvents_Event, System.IDisposable {
        
        /// <summary>
        /// Container cast from the constructor argument. Init reads it whenever the connection
        /// point is null, so it must stay set for a subscription after a full release to work.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// Currently advised sink helpers, one per add call, kept in subscription order and shared
        /// by all fourteen events. It is null before the first add and again after the last
        /// removal, which is why the remove methods test it for null before reading Count.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Connection point every helper is advised on. A null value is what makes the add methods
        /// run Init. The remove methods rely on it being set whenever the helper list has entries.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Looks up the connection point for the interface identified by the GUID below and starts
        /// an empty helper list. It is only called from add methods, which already hold the
        /// instance lock. If the lookup throws, neither field is assigned, so the next add simply
        /// tries again.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP;
            // Interface identifier handed to FindConnectionPoint by reference. It is rebuilt from
            // the same sixteen bytes each time Init runs.
            System.Guid guid = new System.Guid(new byte[] {
                        129,
                        9,
                        113,
                        119,
                        226,
                        55,
                        165,
                        66,
                        184,
                        158,
                        55,
                        99,
                        142,
                        225,
                        7,
                        121});
            // FindConnectionPoint in ComTypes returns void, so a failing HRESULT surfaces here as
            // an exception and the lines after it never run.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref guid, out pCP);
            this.m_ConnectionPoint = pCP;
            // Overwriting the list is harmless here: Init runs only while the connection point is
            // null, and in this class that happens only when the list is also null.
            this.m_aEventSinkHelpers = new ArrayList();
        }
        
        /// <summary>
        /// Subscribes one OnDrawWave handler through its own COM connection. A new sink helper is
        /// advised, tagged with the returned cookie and the handler, and kept so remove_OnDrawWave
        /// can find and unadvise it later. Adding the same handler twice gives two helpers, two
        /// cookies and two connections.
        /// </summary>
        public void add_OnDrawWave(MMVARILib._DMMVARIEvents_OnDrawWaveEventHandler handler) {
            // Locking on the instance makes Init, Advise and the list update one step with respect
            // to every other add and remove method here.
            System.Threading.Monitor.Enter(this);
            try {
                // True on the first subscription of any event, and again after the last helper was
                // removed and the connection point cleared.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                // Advise registers the helper and returns the cookie that Unadvise needs later. If
                // Advise throws, the helper never reaches the list and the finally block still
                // releases the lock.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only this delegate field is set on the helper. That is how remove_OnDrawWave
                // tells its own helpers apart from those of other events in the shared list.
                helper.m_OnDrawWaveDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Undoes one earlier add_OnDrawWave. It scans the shared list in subscription order and
        /// removes only the first helper whose OnDrawWave delegate equals the handler, so a handler
        /// added twice needs two removals. A handler that was never added, or a call before any
        /// add, changes nothing.
        /// </summary>
        public void remove_OnDrawWave(MMVARILib._DMMVARIEvents_OnDrawWaveEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                // The list is null both before the first add and after the last removal, and
                // either way there is nothing to unsubscribe.
                if ((this.m_aEventSinkHelpers != null)) {
                    // Capturing Count once is enough because the loop exits right after its single
                    // RemoveAt, so no index shifts while the scan is running.
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Helpers made for other events have a null OnDrawWave delegate and
                            // are skipped. Delegate Equals compares target and method, so a
                            // separately created delegate for the same method and object still
                            // matches.
                            if (((helper.m_OnDrawWaveDelegate != null) 
                                        && helper.m_OnDrawWaveDelegate.Equals(handler))) {
                                // The helper leaves the list before Unadvise runs, so if Unadvise
                                // throws, the helper is already gone from the list while its
                                // connection may remain.
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // count is the size before removal. With count 3, two helpers stay
                                // advised and the connection point is kept. With count 1, the list
                                // is now empty and the connection point is let go.
                                if ((count > 1)) {
                                    break;
                                }
                                // Reached only when the removed helper was the last one of any
                                // event. Clearing both fields makes the next add run Init against
                                // the container again.
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Same subscription steps as add_OnDrawWave, but only the helper's OnDrawFFT delegate is
        /// filled. Helpers for every event share the one connection point and list.
        /// </summary>
        public void add_OnDrawFFT(MMVARILib._DMMVARIEvents_OnDrawFFTEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                // A connection point released by any event's last removal is looked up again here,
                // whichever event is subscribed next.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                // Each handler gets its own cookie, so removing one OnDrawFFT handler never
                // disconnects another.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnDrawFFTDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first helper whose OnDrawFFT delegate equals the handler. Helpers belonging
        /// to other events are never touched, even when they hold an equal delegate in a different
        /// field.
        /// </summary>
        public void remove_OnDrawFFT(MMVARILib._DMMVARIEvents_OnDrawFFTEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // A null OnDrawFFT field marks a helper made for another event. The
                            // null check keeps Equals from being called on null.
                            if (((helper.m_OnDrawFFTDelegate != null) 
                                        && helper.m_OnDrawFFTDelegate.Equals(handler))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Example: with OnDrawFFT and OnPTT helpers in the list, count is
                                // 2, so removing the OnDrawFFT one breaks here and OnPTT stays
                                // advised.
                                if ((count > 1)) {
                                    break;
                                }
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes an OnGetTxChar handler. The cookie is stored on the helper before it is
        /// added, so every listed helper can be unadvised.
        /// </summary>
        public void add_OnGetTxChar(MMVARILib._DMMVARIEvents_OnGetTxCharEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                // Init runs under the lock, so two threads subscribing at once still find the
                // connection point only once.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnGetTxCharDelegate = handler;
                // Appended at the end, which makes the scan in the remove methods find older
                // subscriptions of an equal handler first.
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Unsubscribes the earliest matching OnGetTxChar helper. Both list and connection point
        /// are cleared only if it was the sole remaining helper of any event.
        /// </summary>
        public void remove_OnGetTxChar(MMVARILib._DMMVARIEvents_OnGetTxCharEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Matching is by delegate equality, not by reference identity of the
                            // helper.
                            if (((helper.m_OnGetTxCharDelegate != null) 
                                        && helper.m_OnGetTxCharDelegate.Equals(handler))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Example: a single OnGetTxChar helper gives count 1, so this test
                                // fails and the release path below runs.
                                if ((count > 1)) {
                                    break;
                                }
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes an OnPTT handler through a fresh advised helper, following the same order as
        /// the other add methods: Init if needed, Advise, then record.
        /// </summary>
        public void add_OnPTT(MMVARILib._DMMVARIEvents_OnPTTEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                // If Advise fails on a connection point Init has just found, that connection point
                // stays set while the list may be empty.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnPTTDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the earliest OnPTT helper that equals the handler. If the list holds only
        /// helpers of other events, the scan ends without change.
        /// </summary>
        public void remove_OnPTT(MMVARILib._DMMVARIEvents_OnPTTEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Example: with helpers for OnTxState, OnPTT and OnPTT (same handler),
                            // the match is found at index 1, and one OnPTT subscription remains.
                            if (((helper.m_OnPTTDelegate != null) 
                                        && helper.m_OnPTTDelegate.Equals(handler))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Any remaining helper, of any event, keeps the connection point
                                // alive.
                                if ((count > 1)) {
                                    break;
                                }
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes an OnTxState handler. A new helper per call means the number of live
        /// connections equals the number of stored helpers.
        /// </summary>
        public void add_OnTxState(MMVARILib._DMMVARIEvents_OnTxStateEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                // The cookie is returned through an out parameter initialised to 0 beforehand.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnTxStateDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Unsubscribes one OnTxState handler. The loop compares only the OnTxState field of each
        /// helper.
        /// </summary>
        public void remove_OnTxState(MMVARILib._DMMVARIEvents_OnTxStateEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((helper.m_OnTxStateDelegate != null) 
                                        && helper.m_OnTxStateDelegate.Equals(handler))) {
                                // RemoveAt and Unadvise both use the helper found at this index,
                                // so the cookie unadvised is the one from that helper's own Advise
                                // call.
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count > 1)) {
                                    break;
                                }
                                // After the last removal both fields become null, which the next
                                // add method detects through the null connection point.
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes an OnPlayBack handler. Subscribing never checks for duplicates, so each call
        /// adds a connection.
        /// </summary>
        public void add_OnPlayBack(MMVARILib._DMMVARIEvents_OnPlayBackEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnPlayBackDelegate = handler;
                // Only after a successful Advise is the helper listed, so the list contains only
                // advised helpers.
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the earliest OnPlayBack helper with an equal delegate. The lock is held for the
        /// whole scan, so no add can change the list mid-loop.
        /// </summary>
        public void remove_OnPlayBack(MMVARILib._DMMVARIEvents_OnPlayBackEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Example: a handler never added to OnPlayBack runs the loop to index
                            // == count and exits with the list unchanged.
                            if (((helper.m_OnPlayBackDelegate != null) 
                                        && helper.m_OnPlayBackDelegate.Equals(handler))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count > 1)) {
                                    break;
                                }
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes an OnSpeed handler with its own helper and cookie, lazily obtaining the
        /// connection point first.
        /// </summary>
        public void add_OnSpeed(MMVARILib._DMMVARIEvents_OnSpeedEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                // The cookie identifies this exact advise on the connection point and is what the
                // remove method passes to Unadvise.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnSpeedDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one OnSpeed subscription and releases the connection point only if no helpers of
        /// any event remain.
        /// </summary>
        public void remove_OnSpeed(MMVARILib._DMMVARIEvents_OnSpeedEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // A helper for another event has a null OnSpeed field and falls
                            // through to the next index.
                            if (((helper.m_OnSpeedDelegate != null) 
                                        && helper.m_OnSpeedDelegate.Equals(handler))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Example: count 1 with a match empties the list, so the
                                // connection point is released and both fields are cleared.
                                if ((count > 1)) {
                                    break;
                                }
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes an OnClockAdjust handler. Since the helper list is shared, its order mixes
        /// subscriptions of all events.
        /// </summary>
        public void add_OnClockAdjust(MMVARILib._DMMVARIEvents_OnClockAdjustEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                // Init depends on the container set by the constructor; with a null container the
                // lookup fails here.
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnClockAdjustDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first OnClockAdjust helper whose delegate equals the handler. Only one
        /// helper is removed per call.
        /// </summary>
        public void remove_OnClockAdjust(MMVARILib._DMMVARIEvents_OnClockAdjustEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Example: helpers [OnTiming, OnClockAdjust h] with handler h give a
                            // match at index 1, RemoveAt(1), Unadvise, and a break because count
                            // is 2.
                            if (((helper.m_OnClockAdjustDelegate != null) 
                                        && helper.m_OnClockAdjustDelegate.Equals(handler))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count > 1)) {
                                    break;
                                }
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes an OnTiming handler. Advise runs while the instance lock is held.
        /// </summary>
        public void add_OnTiming(MMVARILib._DMMVARIEvents_OnTimingEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Setting only this field keeps the helper invisible to the other events' remove
                // scans.
                helper.m_OnTimingDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the earliest matching OnTiming helper. When the list is null because nothing is
        /// subscribed, the call returns without touching the connection point.
        /// </summary>
        public void remove_OnTiming(MMVARILib._DMMVARIEvents_OnTimingEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Helpers compare on the OnTiming delegate only, so a matching helper
                            // of another event never satisfies this test.
                            if (((helper.m_OnTimingDelegate != null) 
                                        && helper.m_OnTimingDelegate.Equals(handler))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // A break here leaves the connection point advised for the helpers
                                // still listed.
                                if ((count > 1)) {
                                    break;
                                }
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes an OnTxCarrier handler. A failed Advise leaves no list entry, so no later
        /// remove can find it.
        /// </summary>
        public void add_OnTxCarrier(MMVARILib._DMMVARIEvents_OnTxCarrierEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The handler is stored after Advise, so the delegate is not recorded unless
                // Advise succeeded.
                helper.m_OnTxCarrierDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one OnTxCarrier subscription, scanning from the oldest entry.
        /// </summary>
        public void remove_OnTxCarrier(MMVARILib._DMMVARIEvents_OnTxCarrierEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // The null test comes first because most list entries belong to other
                            // events and have this field null.
                            if (((helper.m_OnTxCarrierDelegate != null) 
                                        && helper.m_OnTxCarrierDelegate.Equals(handler))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Example: three listed helpers, one of them OnTxCarrier, give
                                // count 3, so removal breaks here and two helpers stay.
                                if ((count > 1)) {
                                    break;
                                }
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes an OnRxCarrier handler. Init is skipped while any earlier subscription keeps
        /// the connection point set.
        /// </summary>
        public void add_OnRxCarrier(MMVARILib._DMMVARIEvents_OnRxCarrierEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnRxCarrierDelegate = handler;
                // The list grows by one per successful add, whatever the event.
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the earliest OnRxCarrier helper whose delegate equals the handler.
        /// </summary>
        public void remove_OnRxCarrier(MMVARILib._DMMVARIEvents_OnRxCarrierEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Example: two equal OnRxCarrier subscriptions at indexes 0 and 2 need
                            // two calls. The first removes index 0, and the second finds the other
                            // helper at index 1.
                            if (((helper.m_OnRxCarrierDelegate != null) 
                                        && helper.m_OnRxCarrierDelegate.Equals(handler))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count > 1)) {
                                    break;
                                }
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes an OnNET handler by advising a new helper on the shared connection point.
        /// </summary>
        public void add_OnNET(MMVARILib._DMMVARIEvents_OnNETEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                // Separate Advise calls produce separate cookies, one per stored helper.
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_OnNETDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one OnNET subscription. The release path runs only if this was the final helper
        /// in the list.
        /// </summary>
        public void remove_OnNET(MMVARILib._DMMVARIEvents_OnNETEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Only the OnNET field is compared, so helpers of other events are
                            // passed over.
                            if (((helper.m_OnNETDelegate != null) 
                                        && helper.m_OnNETDelegate.Equals(handler))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count > 1)) {
                                    break;
                                }
                                // Release is reached with the list just emptied by RemoveAt above.
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes an OnMode handler. The lock taken here is the same one every add and remove
        /// method uses.
        /// </summary>
        public void add_OnMode(MMVARILib._DMMVARIEvents_OnModeEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // The handler is assigned to the OnMode field alone.
                helper.m_OnModeDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the earliest matching OnMode helper and unadvises its cookie.
        /// </summary>
        public void remove_OnMode(MMVARILib._DMMVARIEvents_OnModeEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Example: a list of [OnMode a, OnMode b] with handler b skips index
                            // 0, because a does not equal b, and matches at index 1.
                            if (((helper.m_OnModeDelegate != null) 
                                        && helper.m_OnModeDelegate.Equals(handler))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count > 1)) {
                                    break;
                                }
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes an OnRxChar handler. Each call adds one helper and one connection.
        /// </summary>
        public void add_OnRxChar(MMVARILib._DMMVARIEvents_OnRxCharEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // Only OnRxChar is set on this helper.
                helper.m_OnRxCharDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes one OnRxChar subscription, the oldest with an equal delegate.
        /// </summary>
        public void remove_OnRxChar(MMVARILib._DMMVARIEvents_OnRxCharEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // The null check skips helpers for other events before Equals runs.
                            if (((helper.m_OnRxCharDelegate != null) 
                                        && helper.m_OnRxCharDelegate.Equals(handler))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // Example: count 2 means another helper remains after this
                                // removal, so the connection point is kept.
                                if ((count > 1)) {
                                    break;
                                }
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Subscribes an OnError handler, initialising the connection point first if none is held.
        /// </summary>
        public void add_OnError(MMVARILib._DMMVARIEvents_OnErrorEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                MMVARILib._DMMVARIEvents_SinkHelper helper = new MMVARILib._DMMVARIEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                // This field alone identifies the helper as an OnError subscription.
                helper.m_OnErrorDelegate = handler;
                this.m_aEventSinkHelpers.Add(helper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Removes the first OnError helper whose delegate equals the handler. The list and
        /// connection point are cleared after the last removal.
        /// </summary>
        public void remove_OnError(MMVARILib._DMMVARIEvents_OnErrorEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do {
                            MMVARILib._DMMVARIEvents_SinkHelper helper = ((MMVARILib._DMMVARIEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Example: a handler never added to OnError leaves every helper
                            // unmatched, and the loop ends without change.
                            if (((helper.m_OnErrorDelegate != null) 
                                        && helper.m_OnErrorDelegate.Equals(handler))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                if ((count > 1)) {
                                    break;
                                }
                                // Both fields are cleared after release, so the next add starts
                                // over with a fresh lookup.
                                ReleaseConnectionPoint(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
        
        /// <summary>
        /// Casts the container right away, so an object without IConnectionPointContainer fails
        /// here with an InvalidCastException. No connection point is looked up until the first add.
        /// </summary>
        public _DMMVARIEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }
        
        /// <summary>
        /// Runs the finalization cleanup now. Finalize here is a plain method, not a finalizer that
        /// the collector runs.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            // Tells the runtime not to run a finalizer for this instance afterwards.
            System.GC.SuppressFinalize(this);
        }
    }
}
