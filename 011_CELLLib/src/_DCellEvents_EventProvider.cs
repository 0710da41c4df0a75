#pragma warning disable 1591

namespace CELLLib {
    using System;
    using System.Collections;
    using System.Threading;
    using System.Runtime.InteropServices;
    using CELLLib;

    internal sealed partial class _DCellEvents_EventProvider : CELLLib._DCellEvents_Event, IDisposable {

        /// <summary>
        /// Looks up the connection point that the add_ methods advise on. It is called only from
        /// inside an add_ method's lock, and only while m_ConnectionPoint is null: before the first
        /// registration, and again after a remove_ method has released the previous connection
        /// point. It also starts a new, empty helper list, because the remove_ methods clear these
        /// two fields together.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.UCOMIConnectionPoint tmp = null;
            // The sixteen bytes are the interface identifier passed to FindConnectionPoint.
            // Guid(byte[]) throws ArgumentException unless the array has exactly 16 entries, and
            // changing any byte makes the lookup ask the container for a different outgoing
            // interface.
            System.Guid g = new System.Guid(new byte[] {233, 192, 68, 221, 207, 178, 209, 17, 141, 211, 68, 69, 83, 84, 0, 0});
            // This interop declaration has no return code, so a failure reported by the container
            // comes back as an exception. In that case the lines below never run, and the calling
            // add_ method leaves through its finally block without registering anything.
            m_ConnectionPointContainer.FindConnectionPoint(ref g, out tmp);
            // The field is assigned only after the lookup returns. An exception therefore leaves
            // it null, and the next add_ call tries the lookup again.
            m_ConnectionPoint = tmp;
            // One list holds the helpers for every event kind. Its Count is what the remove_
            // methods use to decide when the connection point is released.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Set once by the constructor and never cleared. Init queries it each time the connection
        /// point has to be looked up again.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// Holds one _DCellEvents_SinkHelper for each successful add_ call, of any event kind, in
        /// registration order. It is null before the first add_ and after the last remove_. The
        /// remove_ methods scan it from the front, so when two helpers hold equal delegates, the
        /// older one is removed first.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Null means there is no live connection. Each add_ method tests this field to decide
        /// whether to call Init, and the remove_ methods reset it to null after releasing the
        /// object. The cookies stored in the current helpers were issued by the instance held here,
        /// which is why Unadvise is called on it.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Registers a handler by giving it its own COM connection. The handler is wrapped in a new
        /// helper, the helper is advised on the connection point, and the helper is kept so that
        /// the matching remove_ call can find it again. Every other add_ method in this class
        /// follows these same steps and differs only in which delegate field of the helper it
        /// fills.
        /// </summary>
        public void add_OnExecuteUserFunc2(CELLLib._DCellEvents_OnExecuteUserFunc2EventHandler eventSink) {
            // Locks on the provider itself, and every add_ and remove_ method takes the same lock.
            // Init, Advise and the list update of one call therefore finish before another call
            // can read or change these fields.
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    // The field is null here in two cases: on the very first registration, or
                    // after a remove_ call released the connection point when the last helper
                    // left. Both cases look the connection point up again.
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                // The out parameter receives the connection's cookie from Advise, which overwrites
                // this initial 0.
                int cookie = 0;
                // Advise hands the helper to the COM object as a listener and returns a cookie
                // naming this one connection. If Advise throws, the helper is never stored and
                // never gets its delegate, the finally block releases the lock, and the exception
                // reaches the caller. A connection point that Init set up just before stays in
                // place.
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                // Kept on the helper because Unadvise needs exactly this cookie. Without it, the
                // remove_ method could not end this particular connection.
                sinkHelper.m_dwCookie = cookie;
                // Only this delegate field is filled, so only remove_OnExecuteUserFunc2, which
                // tests the same field, can find this helper later. A null eventSink is stored as
                // it is. Because the remove_ methods skip helpers whose field is null, such a
                // helper stays in the list.
                sinkHelper.m_OnExecuteUserFunc2Delegate = eventSink;
                // Appended only after Advise succeeded, so every stored helper has a live cookie.
                // Example: with two helpers already stored, this one becomes the third, and the
                // existing connection point is reused without calling Init.
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                // Runs both on success and when Init or Advise throws, so a failed registration
                // never leaves the provider locked.
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Undoes one earlier registration of eventSink for this event. It finds the first stored
        /// helper whose m_OnExecuteUserFunc2Delegate equals eventSink, removes that helper, ends
        /// its COM connection by cookie, and releases the connection point if that helper was the
        /// last one of any event kind. If nothing matches, nothing changes and no exception is
        /// thrown.
        /// </summary>
        public void remove_OnExecuteUserFunc2(CELLLib._DCellEvents_OnExecuteUserFunc2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // The count is read once, before any removal, and includes helpers of all event
                // kinds. A null list, meaning nothing is registered yet or everything was already
                // removed, gives 0, so the loop is skipped.
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    // The cast is needed because ArrayList stores object; the add_ methods store
                    // _DCellEvents_SinkHelper objects here.
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    // Helpers created for other events leave this field unset and fail the null
                    // test. Delegate.Equals compares the target and the method, so a new delegate
                    // built from the same method on the same object matches the one that was
                    // passed to the add_ method.
                    if ((sinkHelper.m_OnExecuteUserFunc2Delegate != null) && sinkHelper.m_OnExecuteUserFunc2Delegate.Equals(eventSink)) {
                        // The helper leaves the list before Unadvise runs. If Unadvise throws, the
                        // helper is already gone from the list, and the exception leaves through
                        // the finally block.
                        m_aEventSinkHelpers.RemoveAt(i);
                        // Ends exactly the connection that Advise opened for this helper,
                        // identified by the cookie that the add_ method saved.
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        // eventsCount still holds the count from before RemoveAt, so a value of 1
                        // means the list is now empty. Example: with 3 helpers stored, removing
                        // one leaves 2 and the connection point is kept. With 1 helper stored,
                        // removing it triggers the release below.
                        if (eventsCount <= 1) {
                            // Drops the runtime's reference to the COM connection point now that
                            // no helper uses it.
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            // Clearing both fields makes the next add_ call run Init again, which
                            // fetches the connection point afresh and starts a new list.
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        // Stops at the first match, so one call removes one registration. It also
                        // keeps the loop from reading indexes that RemoveAt has shifted while
                        // eventsCount still holds the old count.
                        break;
                    }
                }
            }
            finally {
                // Releases the lock on every path, including when Unadvise or ReleaseComObject
                // throws.
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same steps as add_OnExecuteUserFunc2, but the handler goes into
        /// m_OnAllowComeToPage2Delegate. That field is separate from m_OnAllowComeToPageDelegate,
        /// so a handler added here is found only by remove_OnAllowComeToPage2, never by
        /// remove_OnAllowComeToPage.
        /// </summary>
        public void add_OnAllowComeToPage2(CELLLib._DCellEvents_OnAllowComeToPage2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Every other delegate field of this new helper is left as the helper initialises
                // it, which keeps this helper invisible to the other remove_ methods.
                sinkHelper.m_OnAllowComeToPage2Delegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Searches all helpers but matches only on m_OnAllowComeToPage2Delegate. Example: if the
        /// same handler object was added to both OnAllowComeToPage and OnAllowComeToPage2, this
        /// call removes only the OnAllowComeToPage2 helper, and the other connection stays advised.
        /// </summary>
        public void remove_OnAllowComeToPage2(CELLLib._DCellEvents_OnAllowComeToPage2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowComeToPage2Delegate != null) && sinkHelper.m_OnAllowComeToPage2Delegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Each call opens a separate COM connection, even for a handler that is already
        /// registered. Adding the same OnPrint2 handler twice therefore stores two helpers with two
        /// cookies, and remove_OnPrint2 must be called twice to end both.
        /// </summary>
        public void add_OnPrint2(CELLLib._DCellEvents_OnPrint2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnPrint2Delegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Takes out the earliest matching OnPrint2 helper. Example: with helpers [OnPrint2 h,
        /// Click g, OnPrint2 h], the first call removes index 0 and keeps the connection point
        /// because eventsCount was 3, and a second call then finds the other h helper at index 1.
        /// </summary>
        public void remove_OnPrint2(CELLLib._DCellEvents_OnPrint2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnPrint2Delegate != null) && sinkHelper.m_OnPrint2Delegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// The lock is taken before m_ConnectionPoint is tested. Two threads subscribing to
        /// OnInputFormula2 at the same time therefore cannot both see null and both call Init; the
        /// second thread finds the connection point the first one created.
        /// </summary>
        public void add_OnInputFormula2(CELLLib._DCellEvents_OnInputFormula2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                // Advise receives the helper object itself as the listener, so the COM object
                // keeps a reference to this helper until remove_OnInputFormula2 unadvises the
                // cookie.
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnInputFormula2Delegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Matches on m_OnInputFormula2Delegate only, so a handler registered through
        /// add_OnInputFormula is skipped here even when it is the same delegate. Calling this
        /// method for a handler that was never added leaves the list and the connection untouched.
        /// </summary>
        public void remove_OnInputFormula2(CELLLib._DCellEvents_OnInputFormula2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnInputFormula2Delegate != null) && sinkHelper.m_OnInputFormula2Delegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Stores the OnEditFinish2 handler in m_OnEditFinish2Delegate. This field is distinct from
        /// the one used by add_OnEditFinish, so the two event variants are registered and removed
        /// independently, each with its own helper and cookie.
        /// </summary>
        public void add_OnEditFinish2(CELLLib._DCellEvents_OnEditFinish2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnEditFinish2Delegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// If the list is null because every handler has already been removed, eventsCount is 0 and
        /// this returns without touching m_ConnectionPoint. Calling it twice for the same handler
        /// is therefore harmless once the first call has removed it.
        /// </summary>
        public void remove_OnEditFinish2(CELLLib._DCellEvents_OnEditFinish2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnEditFinish2Delegate != null) && sinkHelper.m_OnEditFinish2Delegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// When the provider has no connection point yet, Init runs under this lock before the
        /// helper is created. If Init throws, no helper is created, and the exception leaves
        /// through the finally block with the lock released.
        /// </summary>
        public void add_OnUserFuncGuide2(CELLLib._DCellEvents_OnUserFuncGuide2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnUserFuncGuide2Delegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnUserFuncGuide2 registration. The connection point is released only when
        /// the removed helper was the last entry in the shared list, so handlers for any other
        /// event keep the connection alive.
        /// </summary>
        public void remove_OnUserFuncGuide2(CELLLib._DCellEvents_OnUserFuncGuide2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnUserFuncGuide2Delegate != null) && sinkHelper.m_OnUserFuncGuide2Delegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers through m_OnAllowSizeRowInGrid2Delegate, which is separate from
        /// m_OnAllowSizeRowInGridDelegate and m_OnAllowSizeRowDelegate. Each of those three names
        /// is a distinct registration with its own helper and cookie.
        /// </summary>
        public void add_OnAllowSizeRowInGrid2(CELLLib._DCellEvents_OnAllowSizeRowInGrid2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // The delegate is set after Advise has returned. The helper is therefore already
                // advised when this field is filled, and it is in the list only after the next
                // line.
                sinkHelper.m_OnAllowSizeRowInGrid2Delegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// The null check before Equals matters: most helpers in the list belong to other events
        /// and have this field unset, and calling Equals on a null field would throw
        /// NullReferenceException.
        /// </summary>
        public void remove_OnAllowSizeRowInGrid2(CELLLib._DCellEvents_OnAllowSizeRowInGrid2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowSizeRowInGrid2Delegate != null) && sinkHelper.m_OnAllowSizeRowInGrid2Delegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnAllowSizeColInGrid2 handler. Example of the lazy start: if this is the
        /// first subscription of any kind on this provider, Init runs here, and afterwards the list
        /// holds exactly this one helper.
        /// </summary>
        public void add_OnAllowSizeColInGrid2(CELLLib._DCellEvents_OnAllowSizeColInGrid2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowSizeColInGrid2Delegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Example: if this provider holds a single OnAllowSizeColInGrid2 helper, eventsCount is 1.
        /// Removing it unadvises the cookie, releases the connection point and nulls both fields,
        /// and a later add_ of any kind calls Init again.
        /// </summary>
        public void remove_OnAllowSizeColInGrid2(CELLLib._DCellEvents_OnAllowSizeColInGrid2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowSizeColInGrid2Delegate != null) && sinkHelper.m_OnAllowSizeColInGrid2Delegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Follows the add_ pattern and fills m_OnAllowDeleteCell2Delegate. The cookie is written
        /// to the helper before the helper enters the list, so every helper that
        /// remove_OnAllowDeleteCell2 can find already carries its cookie.
        /// </summary>
        public void add_OnAllowDeleteCell2(CELLLib._DCellEvents_OnAllowDeleteCell2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowDeleteCell2Delegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds the first helper with an equal m_OnAllowDeleteCell2Delegate. Because RemoveAt
        /// comes before Unadvise, an exception from Unadvise still leaves the helper out of the
        /// list.
        /// </summary>
        public void remove_OnAllowDeleteCell2(CELLLib._DCellEvents_OnAllowDeleteCell2EventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowDeleteCell2Delegate != null) && sinkHelper.m_OnAllowDeleteCell2Delegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnEndPrintDoc handler through a fresh helper. Apart from the lazy Init on the
        /// first call, this does not depend on which events were subscribed earlier, because all
        /// helpers share the single connection point.
        /// </summary>
        public void add_OnEndPrintDoc(CELLLib._DCellEvents_OnEndPrintDocEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnEndPrintDocDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// The scan is linear over helpers of every event kind. With n stored helpers it checks up
        /// to n entries, and it stops at the first helper whose m_OnEndPrintDocDelegate equals
        /// eventSink.
        /// </summary>
        public void remove_OnEndPrintDoc(CELLLib._DCellEvents_OnEndPrintDocEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnEndPrintDocDelegate != null) && sinkHelper.m_OnEndPrintDocDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnStartPrintDoc handler. A subscription to OnStartPrintDoc and one to
        /// OnEndPrintDoc are two helpers with two cookies in the same list, and each needs its own
        /// remove_ call.
        /// </summary>
        public void add_OnStartPrintDoc(CELLLib._DCellEvents_OnStartPrintDocEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnStartPrintDocDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Undoes one OnStartPrintDoc registration. The break after the first match keeps a second,
        /// equal registration in place, so the handler stays subscribed once for each extra add_
        /// call.
        /// </summary>
        public void remove_OnStartPrintDoc(CELLLib._DCellEvents_OnStartPrintDocEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnStartPrintDocDelegate != null) && sinkHelper.m_OnStartPrintDocDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Fills m_OnInputFormulaDelegate, which is distinct from m_OnInputFormula2Delegate.
        /// Handlers for the two variants never collide, even when the same delegate is added to
        /// both.
        /// </summary>
        public void add_OnInputFormula(CELLLib._DCellEvents_OnInputFormulaEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                // Every add_ call advises a new helper on the same connection point, so the number
                // of active COM connections equals the number of helpers in the list.
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnInputFormulaDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Equality follows Delegate.Equals. Example: passing a new delegate made from the same
        /// instance method on the same object matches, while one bound to a different object does
        /// not, and the call then changes nothing.
        /// </summary>
        public void remove_OnInputFormula(CELLLib._DCellEvents_OnInputFormulaEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnInputFormulaDelegate != null) && sinkHelper.m_OnInputFormulaDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnCellDropSelected handler. The provider's lock is held for the whole call,
        /// including the COM Advise, so any other add_ or remove_ on this provider waits until
        /// Advise returns.
        /// </summary>
        public void add_OnCellDropSelected(CELLLib._DCellEvents_OnCellDropSelectedEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnCellDropSelectedDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Releases the OnCellDropSelected helper that matches eventSink. When that helper was the
        /// list's only entry, the connection point is released and both fields are set to null
        /// under the lock.
        /// </summary>
        public void remove_OnCellDropSelected(CELLLib._DCellEvents_OnCellDropSelectedEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnCellDropSelectedDelegate != null) && sinkHelper.m_OnCellDropSelectedDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnCellSpinScrolled handler. If m_ConnectionPoint was released by an earlier
        /// remove_ call, the null test sends this call through Init, which looks the connection
        /// point up again from m_ConnectionPointContainer.
        /// </summary>
        public void add_OnCellSpinScrolled(CELLLib._DCellEvents_OnCellSpinScrolledEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnCellSpinScrolledDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Matches on m_OnCellSpinScrolledDelegate. A handler stored as null by
        /// add_OnCellSpinScrolled fails the null test, so it is never matched and its helper stays
        /// advised.
        /// </summary>
        public void remove_OnCellSpinScrolled(CELLLib._DCellEvents_OnCellSpinScrolledEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnCellSpinScrolledDelegate != null) && sinkHelper.m_OnCellSpinScrolledDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Creates one helper for this OnCellCheckChanged handler and stores the cookie on it. The
        /// helper is what the COM object calls, and the stored delegate is what the helper carries
        /// for this event.
        /// </summary>
        public void add_OnCellCheckChanged(CELLLib._DCellEvents_OnCellCheckChangedEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnCellCheckChangedDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Scans the shared list for an equal m_OnCellCheckChangedDelegate. The eventsCount copy
        /// keeps the loop bound fixed; the break right after RemoveAt keeps that stale bound from
        /// being used on the shortened list.
        /// </summary>
        public void remove_OnCellCheckChanged(CELLLib._DCellEvents_OnCellCheckChangedEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnCellCheckChangedDelegate != null) && sinkHelper.m_OnCellCheckChangedDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnCellRadioChanged handler in the same way as the other add_ methods. Only
        /// m_OnCellRadioChangedDelegate is set, so the helper cannot be removed by
        /// remove_OnCellCheckChanged even if the same delegate is passed there.
        /// </summary>
        public void add_OnCellRadioChanged(CELLLib._DCellEvents_OnCellRadioChangedEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnCellRadioChangedDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Example with three helpers [CellRadioChanged a, CellRadioChanged b, Click c]: removing b
        /// finds it at index 1, removes it, unadvises its cookie and breaks. eventsCount was 3, so
        /// the connection point stays for a and c.
        /// </summary>
        public void remove_OnCellRadioChanged(CELLLib._DCellEvents_OnCellRadioChangedEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnCellRadioChangedDelegate != null) && sinkHelper.m_OnCellRadioChangedDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Fills m_OnPrintDelegate, which is separate from m_OnPrint2Delegate. Subscribing the same
        /// method to OnPrint and OnPrint2 creates two connections.
        /// </summary>
        public void add_OnPrint(CELLLib._DCellEvents_OnPrintEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                // Assigned after the cookie. The assignment order does not affect removal, because
                // the helper is added to the list only after both fields are set.
                sinkHelper.m_OnPrintDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnPrint registration and ends its connection with the stored cookie. A
        /// helper for OnPrint2 holding the same delegate is not touched.
        /// </summary>
        public void remove_OnPrint(CELLLib._DCellEvents_OnPrintEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnPrintDelegate != null) && sinkHelper.m_OnPrintDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnCellButtonClicked handler. The lock is released in the finally block whether
        /// Init, Advise or the list update throws, so a failure here never blocks later add_ or
        /// remove_ calls.
        /// </summary>
        public void add_OnCellButtonClicked(CELLLib._DCellEvents_OnCellButtonClickedEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnCellButtonClickedDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// If the handler matches no helper, the loop runs to eventsCount and exits without
        /// changes. No exception signals that the handler was never registered.
        /// </summary>
        public void remove_OnCellButtonClicked(CELLLib._DCellEvents_OnCellButtonClickedEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnCellButtonClickedDelegate != null) && sinkHelper.m_OnCellButtonClickedDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers through m_OnEditFinishDelegate, not m_OnEditFinish2Delegate, so handlers added
        /// here are unaffected by remove_OnEditFinish2.
        /// </summary>
        public void add_OnEditFinish(CELLLib._DCellEvents_OnEditFinishEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnEditFinishDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Takes the first helper whose m_OnEditFinishDelegate equals eventSink out of the shared
        /// list and unadvises it. The connection point goes away only if the list had exactly one
        /// helper before the removal.
        /// </summary>
        public void remove_OnEditFinish(CELLLib._DCellEvents_OnEditFinishEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnEditFinishDelegate != null) && sinkHelper.m_OnEditFinishDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnAllowSizeColInGrid handler. This name is separate from OnAllowSizeColInGrid2
        /// and OnAllowSizeCol, and each uses its own delegate field on the helper.
        /// </summary>
        public void add_OnAllowSizeColInGrid(CELLLib._DCellEvents_OnAllowSizeColInGridEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowSizeColInGridDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Example: with helpers [AllowSizeColInGrid2 h, AllowSizeColInGrid h], the loop skips
        /// index 0 because its m_OnAllowSizeColInGridDelegate is unset, and removes index 1.
        /// </summary>
        public void remove_OnAllowSizeColInGrid(CELLLib._DCellEvents_OnAllowSizeColInGridEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowSizeColInGridDelegate != null) && sinkHelper.m_OnAllowSizeColInGridDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnAllowSizeRowInGrid handler. The first subscription on a fresh provider
        /// triggers Init; later ones reuse m_ConnectionPoint until the list empties.
        /// </summary>
        public void add_OnAllowSizeRowInGrid(CELLLib._DCellEvents_OnAllowSizeRowInGridEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowSizeRowInGridDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Matches only on m_OnAllowSizeRowInGridDelegate. If the list becomes empty, the provider
        /// releases the connection point, and the next add_ of any kind fetches a new one.
        /// </summary>
        public void remove_OnAllowSizeRowInGrid(CELLLib._DCellEvents_OnAllowSizeRowInGridEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowSizeRowInGridDelegate != null) && sinkHelper.m_OnAllowSizeRowInGridDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnUserFuncGuide handler with its own helper and cookie, stored in
        /// m_OnUserFuncGuideDelegate, which is distinct from the OnUserFuncGuide2 field.
        /// </summary>
        public void add_OnUserFuncGuide(CELLLib._DCellEvents_OnUserFuncGuideEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnUserFuncGuideDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnUserFuncGuide registration. Because of the break, two equal registrations
        /// need two calls, and only the last one can trigger the release of the connection point if
        /// nothing else is registered.
        /// </summary>
        public void remove_OnUserFuncGuide(CELLLib._DCellEvents_OnUserFuncGuideEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnUserFuncGuideDelegate != null) && sinkHelper.m_OnUserFuncGuideDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnSetCellData handler. The list keeps the helper alive on the .NET side
        /// until remove_OnSetCellData finds and drops it.
        /// </summary>
        public void add_OnSetCellData(CELLLib._DCellEvents_OnSetCellDataEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnSetCellDataDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Scans for an equal m_OnSetCellDataDelegate. A null list or an empty match set leaves the
        /// provider exactly as it was.
        /// </summary>
        public void remove_OnSetCellData(CELLLib._DCellEvents_OnSetCellDataEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnSetCellDataDelegate != null) && sinkHelper.m_OnSetCellDataDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnAllowDeleteCell handler through m_OnAllowDeleteCellDelegate. This is separate
        /// from the OnAllowDeleteCell2 registration, so the two are advised and removed
        /// independently.
        /// </summary>
        public void add_OnAllowDeleteCell(CELLLib._DCellEvents_OnAllowDeleteCellEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowDeleteCellDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Example: one OnAllowDeleteCell helper and one OnAllowDeleteCell2 helper are stored, so
        /// eventsCount is 2. Removing the first keeps the connection point, and removing the second
        /// later releases it.
        /// </summary>
        public void remove_OnAllowDeleteCell(CELLLib._DCellEvents_OnAllowDeleteCellEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowDeleteCellDelegate != null) && sinkHelper.m_OnAllowDeleteCellDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnAllowComeToPage handler; it is not visible to remove_OnAllowComeToPage2.
        /// The cookie returned by Advise is stored before the helper is listed.
        /// </summary>
        public void add_OnAllowComeToPage(CELLLib._DCellEvents_OnAllowComeToPageEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowComeToPageDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the earliest OnAllowComeToPage helper whose delegate equals eventSink. Other
        /// event kinds keep their helpers and cookies.
        /// </summary>
        public void remove_OnAllowComeToPage(CELLLib._DCellEvents_OnAllowComeToPageEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowComeToPageDelegate != null) && sinkHelper.m_OnAllowComeToPageDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnEditError handler. When Advise fails, the handler is not stored, so a later
        /// remove_OnEditError for it finds nothing and does nothing.
        /// </summary>
        public void add_OnEditError(CELLLib._DCellEvents_OnEditErrorEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnEditErrorDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unadvises one OnEditError registration, using the cookie saved by add_OnEditError. When
        /// the removed helper was the only one, the connection point is also released.
        /// </summary>
        public void remove_OnEditError(CELLLib._DCellEvents_OnEditErrorEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnEditErrorDelegate != null) && sinkHelper.m_OnEditErrorDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Fills m_OnAllowEditCellDelegate, which is distinct from m_OnAllowEditCellVBSDelegate. A
        /// handler added here is removed only by remove_OnAllowEditCell.
        /// </summary>
        public void add_OnAllowEditCell(CELLLib._DCellEvents_OnAllowEditCellEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowEditCellDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Matches on m_OnAllowEditCellDelegate. Example: with helpers [AllowEditCell h,
        /// AllowEditCellVBS h], passing h removes index 0 only.
        /// </summary>
        public void remove_OnAllowEditCell(CELLLib._DCellEvents_OnAllowEditCellEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowEditCellDelegate != null) && sinkHelper.m_OnAllowEditCellDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnCompareSortData handler. Like every add_ method, it does not check
        /// whether eventSink is already registered, so repeat calls open more connections.
        /// </summary>
        public void add_OnCompareSortData(CELLLib._DCellEvents_OnCompareSortDataEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnCompareSortDataDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnCompareSortData registration. Repeated registrations of the same handler
        /// come out one per call, oldest first.
        /// </summary>
        public void remove_OnCompareSortData(CELLLib._DCellEvents_OnCompareSortDataEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnCompareSortDataDelegate != null) && sinkHelper.m_OnCompareSortDataDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Uses m_OnCompareSortDataVBSDelegate, which is separate from m_OnCompareSortDataDelegate,
        /// so the VBS and plain variants keep separate helpers.
        /// </summary>
        public void add_OnCompareSortDataVBS(CELLLib._DCellEvents_OnCompareSortDataVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnCompareSortDataVBSDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds the first helper with an equal m_OnCompareSortDataVBSDelegate. Helpers for
        /// OnCompareSortData are skipped even if they hold the same delegate.
        /// </summary>
        public void remove_OnCompareSortDataVBS(CELLLib._DCellEvents_OnCompareSortDataVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnCompareSortDataVBSDelegate != null) && sinkHelper.m_OnCompareSortDataVBSDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnGetCellDataVBS handler. If m_ConnectionPoint is null because all handlers were
        /// removed earlier, Init runs first and replaces the helper list with a new one.
        /// </summary>
        public void add_OnGetCellDataVBS(CELLLib._DCellEvents_OnGetCellDataVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnGetCellDataVBSDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes an OnGetCellDataVBS registration. The decision to release the connection point
        /// depends on the total helper count, not on how many OnGetCellDataVBS helpers remain.
        /// </summary>
        public void remove_OnGetCellDataVBS(CELLLib._DCellEvents_OnGetCellDataVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnGetCellDataVBSDelegate != null) && sinkHelper.m_OnGetCellDataVBSDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnExecuteUserFuncVBS handler, separate from the OnExecuteUserFunc and
        /// OnExecuteUserFunc2 registrations, each of which has its own delegate field.
        /// </summary>
        public void add_OnExecuteUserFuncVBS(CELLLib._DCellEvents_OnExecuteUserFuncVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnExecuteUserFuncVBSDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Example: with helpers for OnExecuteUserFunc, OnExecuteUserFunc2 and
        /// OnExecuteUserFuncVBS, all holding h, passing h here removes only the VBS helper at index
        /// 2, and the connection point stays.
        /// </summary>
        public void remove_OnExecuteUserFuncVBS(CELLLib._DCellEvents_OnExecuteUserFuncVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnExecuteUserFuncVBSDelegate != null) && sinkHelper.m_OnExecuteUserFuncVBSDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnCharDownVBS handler with a new helper and cookie. The lock prevents another
        /// thread's remove_ from releasing the connection point between the null test and Advise.
        /// </summary>
        public void add_OnCharDownVBS(CELLLib._DCellEvents_OnCharDownVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnCharDownVBSDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the first OnCharDownVBS helper equal to eventSink. Reading eventsCount once
        /// before the loop is only safe because the loop ends with break right after RemoveAt.
        /// </summary>
        public void remove_OnCharDownVBS(CELLLib._DCellEvents_OnCharDownVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnCharDownVBSDelegate != null) && sinkHelper.m_OnCharDownVBSDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnKeyDownVBS handler through m_OnKeyDownVBSDelegate, kept separate from
        /// m_OnKeyDownDelegate.
        /// </summary>
        public void add_OnKeyDownVBS(CELLLib._DCellEvents_OnKeyDownVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnKeyDownVBSDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unadvises one OnKeyDownVBS registration. A handler registered through add_OnKeyDown with
        /// the same delegate keeps its connection.
        /// </summary>
        public void remove_OnKeyDownVBS(CELLLib._DCellEvents_OnKeyDownVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnKeyDownVBSDelegate != null) && sinkHelper.m_OnKeyDownVBSDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnAllowChartGuideVBS handler. The helper enters the shared list only after
        /// Advise has returned a cookie for it.
        /// </summary>
        public void add_OnAllowChartGuideVBS(CELLLib._DCellEvents_OnAllowChartGuideVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowChartGuideVBSDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnAllowChartGuideVBS registration. If Unadvise throws, the helper is already
        /// out of the list, and the finally block still exits the lock.
        /// </summary>
        public void remove_OnAllowChartGuideVBS(CELLLib._DCellEvents_OnAllowChartGuideVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowChartGuideVBSDelegate != null) && sinkHelper.m_OnAllowChartGuideVBSDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnAllowInputFormulaVBS handler in m_OnAllowInputFormulaVBSDelegate,
        /// distinct from the field used by add_OnAllowInputFormula.
        /// </summary>
        public void add_OnAllowInputFormulaVBS(CELLLib._DCellEvents_OnAllowInputFormulaVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowInputFormulaVBSDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds the earliest helper with an equal m_OnAllowInputFormulaVBSDelegate. When
        /// eventsCount was 1, the release and the nulling below leave the provider as it was before
        /// its first add_.
        /// </summary>
        public void remove_OnAllowInputFormulaVBS(CELLLib._DCellEvents_OnAllowInputFormulaVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowInputFormulaVBSDelegate != null) && sinkHelper.m_OnAllowInputFormulaVBSDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnAllowSizeSideLabelVBS handler. Each helper carries exactly one handler, so
        /// this registration has its own cookie regardless of other side-label subscriptions.
        /// </summary>
        public void add_OnAllowSizeSideLabelVBS(CELLLib._DCellEvents_OnAllowSizeSideLabelVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowSizeSideLabelVBSDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnAllowSizeSideLabelVBS registration. Helpers for OnAllowSizeSideLabel are
        /// skipped because their m_OnAllowSizeSideLabelVBSDelegate field is unset.
        /// </summary>
        public void remove_OnAllowSizeSideLabelVBS(CELLLib._DCellEvents_OnAllowSizeSideLabelVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowSizeSideLabelVBSDelegate != null) && sinkHelper.m_OnAllowSizeSideLabelVBSDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnAllowSizeTopLabelVBS handler. On a provider whose list has just been
        /// emptied, Init runs first and the new helper becomes the sole entry.
        /// </summary>
        public void add_OnAllowSizeTopLabelVBS(CELLLib._DCellEvents_OnAllowSizeTopLabelVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowSizeTopLabelVBSDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Takes out the first helper whose m_OnAllowSizeTopLabelVBSDelegate equals eventSink and
        /// unadvises its cookie on the current connection point.
        /// </summary>
        public void remove_OnAllowSizeTopLabelVBS(CELLLib._DCellEvents_OnAllowSizeTopLabelVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowSizeTopLabelVBSDelegate != null) && sinkHelper.m_OnAllowSizeTopLabelVBSDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnAllowSizeColVBS handler; it is kept separate from the OnAllowSizeCol,
        /// OnAllowSizeColInGrid and OnAllowSizeColInGrid2 fields.
        /// </summary>
        public void add_OnAllowSizeColVBS(CELLLib._DCellEvents_OnAllowSizeColVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowSizeColVBSDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Example: the list holds only this event's helper, so eventsCount is 1. After RemoveAt
        /// and Unadvise, ReleaseComObject runs and both fields become null.
        /// </summary>
        public void remove_OnAllowSizeColVBS(CELLLib._DCellEvents_OnAllowSizeColVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowSizeColVBSDelegate != null) && sinkHelper.m_OnAllowSizeColVBSDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnAllowSizeRowVBS handler by advising a new helper and storing it with its
        /// cookie under the provider lock.
        /// </summary>
        public void add_OnAllowSizeRowVBS(CELLLib._DCellEvents_OnAllowSizeRowVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowSizeRowVBSDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnAllowSizeRowVBS registration. When no helper matches, the call returns
        /// without releasing anything.
        /// </summary>
        public void remove_OnAllowSizeRowVBS(CELLLib._DCellEvents_OnAllowSizeRowVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowSizeRowVBSDelegate != null) && sinkHelper.m_OnAllowSizeRowVBSDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnAllowMoveVBS handler through m_OnAllowMoveVBSDelegate; remove_OnAllowMove does
        /// not see it.
        /// </summary>
        public void add_OnAllowMoveVBS(CELLLib._DCellEvents_OnAllowMoveVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowMoveVBSDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Matches only on m_OnAllowMoveVBSDelegate. The first equal helper is removed, unadvised
        /// by cookie, and the loop stops.
        /// </summary>
        public void remove_OnAllowMoveVBS(CELLLib._DCellEvents_OnAllowMoveVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowMoveVBSDelegate != null) && sinkHelper.m_OnAllowMoveVBSDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnAllowEditCellVBS handler. Advise runs while the provider lock is held, so
        /// other subscriptions on this provider wait for it to return.
        /// </summary>
        public void add_OnAllowEditCellVBS(CELLLib._DCellEvents_OnAllowEditCellVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowEditCellVBSDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the earliest matching OnAllowEditCellVBS helper. The connection point survives
        /// as long as any other helper remains in the list.
        /// </summary>
        public void remove_OnAllowEditCellVBS(CELLLib._DCellEvents_OnAllowEditCellVBSEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowEditCellVBSDelegate != null) && sinkHelper.m_OnAllowEditCellVBSDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnGetCellData handler, separate from OnGetCellDataVBS. A fresh helper is
        /// advised, and its cookie and delegate are stored before the helper is listed.
        /// </summary>
        public void add_OnGetCellData(CELLLib._DCellEvents_OnGetCellDataEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnGetCellDataDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Example: with helpers [GetCellDataVBS h, GetCellData h], passing h removes index 1.
        /// eventsCount was 2, so the connection point is kept for the VBS helper.
        /// </summary>
        public void remove_OnGetCellData(CELLLib._DCellEvents_OnGetCellDataEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnGetCellDataDelegate != null) && sinkHelper.m_OnGetCellDataDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnExecuteUserFunc handler via m_OnExecuteUserFuncDelegate, distinct from
        /// the 2 and VBS variants of this event.
        /// </summary>
        public void add_OnExecuteUserFunc(CELLLib._DCellEvents_OnExecuteUserFuncEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnExecuteUserFuncDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unadvises the first OnExecuteUserFunc helper that holds an equal delegate. Registrations
        /// for OnExecuteUserFunc2 and OnExecuteUserFuncVBS stay in place.
        /// </summary>
        public void remove_OnExecuteUserFunc(CELLLib._DCellEvents_OnExecuteUserFuncEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnExecuteUserFuncDelegate != null) && sinkHelper.m_OnExecuteUserFuncDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnCharDown handler. A duplicate add produces a second helper, and the two are
        /// removed in the order they were added.
        /// </summary>
        public void add_OnCharDown(CELLLib._DCellEvents_OnCharDownEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnCharDownDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnCharDown registration. Passing a handler that was only added to
        /// OnCharDownVBS matches nothing here.
        /// </summary>
        public void remove_OnCharDown(CELLLib._DCellEvents_OnCharDownEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnCharDownDelegate != null) && sinkHelper.m_OnCharDownDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnKeyDown handler with its own COM connection. The finally block releases
        /// the lock even if Advise throws.
        /// </summary>
        public void add_OnKeyDown(CELLLib._DCellEvents_OnKeyDownEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnKeyDownDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds the first helper whose m_OnKeyDownDelegate equals eventSink. When the list held
        /// just that helper, the connection point is released.
        /// </summary>
        public void remove_OnKeyDown(CELLLib._DCellEvents_OnKeyDownEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnKeyDownDelegate != null) && sinkHelper.m_OnKeyDownDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds a DblClick handler through m_DblClickDelegate. The first subscription on the
        /// provider, of any event, triggers Init.
        /// </summary>
        public void add_DblClick(CELLLib._DCellEvents_DblClickEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_DblClickDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one DblClick registration. A Click handler stored in the same list is skipped,
        /// because its m_DblClickDelegate is unset.
        /// </summary>
        public void remove_DblClick(CELLLib._DCellEvents_DblClickEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_DblClickDelegate != null) && sinkHelper.m_DblClickDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers a Click handler by advising a new helper and listing it with its cookie.
        /// </summary>
        public void add_Click(CELLLib._DCellEvents_ClickEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_ClickDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Example: with helpers [Click a, DblClick a], passing a removes index 0. eventsCount was
        /// 2, so only the Click connection ends.
        /// </summary>
        public void remove_Click(CELLLib._DCellEvents_ClickEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_ClickDelegate != null) && sinkHelper.m_ClickDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnDClickCorner handler. The corner, side-label, top-label and grid variants each
        /// use their own delegate field, so none of their helpers match each other's remove_ calls.
        /// </summary>
        public void add_OnDClickCorner(CELLLib._DCellEvents_OnDClickCornerEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnDClickCornerDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the earliest helper with an equal m_OnDClickCornerDelegate, unadvising it with
        /// the cookie stored at registration.
        /// </summary>
        public void remove_OnDClickCorner(CELLLib._DCellEvents_OnDClickCornerEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnDClickCornerDelegate != null) && sinkHelper.m_OnDClickCornerDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnRClickCorner handler in m_OnRClickCornerDelegate. If this is the
        /// provider's first subscription, Init creates the list that receives the helper.
        /// </summary>
        public void add_OnRClickCorner(CELLLib._DCellEvents_OnRClickCornerEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnRClickCornerDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnRClickCorner registration. The null test skips the OnDClickCorner and
        /// OnLClickCorner helpers, because this field is unset on them.
        /// </summary>
        public void remove_OnRClickCorner(CELLLib._DCellEvents_OnRClickCornerEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnRClickCornerDelegate != null) && sinkHelper.m_OnRClickCornerDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnLClickCorner handler. Adding the same handler to all three corner events
        /// creates three helpers and three COM connections.
        /// </summary>
        public void add_OnLClickCorner(CELLLib._DCellEvents_OnLClickCornerEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnLClickCornerDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Takes out the first matching OnLClickCorner helper. Example: after the three corner
        /// registrations above, this call leaves two helpers and keeps the connection point.
        /// </summary>
        public void remove_OnLClickCorner(CELLLib._DCellEvents_OnLClickCornerEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnLClickCornerDelegate != null) && sinkHelper.m_OnLClickCornerDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnDClickSideLabel handler through a new helper. The lock covers the whole
        /// registration, from the null test to the list add.
        /// </summary>
        public void add_OnDClickSideLabel(CELLLib._DCellEvents_OnDClickSideLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnDClickSideLabelDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnDClickSideLabel registration. The connection point is released only when
        /// this removal empties the shared list.
        /// </summary>
        public void remove_OnDClickSideLabel(CELLLib._DCellEvents_OnDClickSideLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnDClickSideLabelDelegate != null) && sinkHelper.m_OnDClickSideLabelDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnRClickSideLabel handler by storing eventSink in m_OnRClickSideLabelDelegate on
        /// a freshly advised helper.
        /// </summary>
        public void add_OnRClickSideLabel(CELLLib._DCellEvents_OnRClickSideLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnRClickSideLabelDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds the earliest helper with an equal m_OnRClickSideLabelDelegate. If none matches,
        /// nothing is unadvised.
        /// </summary>
        public void remove_OnRClickSideLabel(CELLLib._DCellEvents_OnRClickSideLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnRClickSideLabelDelegate != null) && sinkHelper.m_OnRClickSideLabelDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnLClickSideLabel handler with its own cookie, independent of the other
        /// side-label registrations.
        /// </summary>
        public void add_OnLClickSideLabel(CELLLib._DCellEvents_OnLClickSideLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnLClickSideLabelDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnLClickSideLabel registration. Since the loop breaks after the first match,
        /// an equal handler registered again later stays subscribed.
        /// </summary>
        public void remove_OnLClickSideLabel(CELLLib._DCellEvents_OnLClickSideLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnLClickSideLabelDelegate != null) && sinkHelper.m_OnLClickSideLabelDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnDClickTopLabel handler. When m_ConnectionPoint is null, Init fetches it before
        /// the helper is advised.
        /// </summary>
        public void add_OnDClickTopLabel(CELLLib._DCellEvents_OnDClickTopLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnDClickTopLabelDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the first OnDClickTopLabel helper whose delegate equals eventSink and unadvises
        /// it with the cookie the add_ method saved.
        /// </summary>
        public void remove_OnDClickTopLabel(CELLLib._DCellEvents_OnDClickTopLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnDClickTopLabelDelegate != null) && sinkHelper.m_OnDClickTopLabelDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnRClickTopLabel handler in m_OnRClickTopLabelDelegate on a new helper that
        /// receives its own COM connection.
        /// </summary>
        public void add_OnRClickTopLabel(CELLLib._DCellEvents_OnRClickTopLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnRClickTopLabelDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnRClickTopLabel registration. Helpers for the side-label and corner events
        /// are skipped, because this field is unset on them.
        /// </summary>
        public void remove_OnRClickTopLabel(CELLLib._DCellEvents_OnRClickTopLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnRClickTopLabelDelegate != null) && sinkHelper.m_OnRClickTopLabelDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnLClickTopLabel handler. The helper is listed only after Advise succeeds, so a
        /// failed Advise leaves nothing to remove.
        /// </summary>
        public void add_OnLClickTopLabel(CELLLib._DCellEvents_OnLClickTopLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnLClickTopLabelDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Example: with a single OnLClickTopLabel helper in the list, eventsCount is 1. The helper
        /// is removed and unadvised, then the connection point is released and both fields are
        /// nulled.
        /// </summary>
        public void remove_OnLClickTopLabel(CELLLib._DCellEvents_OnLClickTopLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnLClickTopLabelDelegate != null) && sinkHelper.m_OnLClickTopLabelDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnDClickGrid handler through m_OnDClickGridDelegate, on its own helper and
        /// cookie.
        /// </summary>
        public void add_OnDClickGrid(CELLLib._DCellEvents_OnDClickGridEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnDClickGridDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the earliest OnDClickGrid helper with an equal delegate. The other grid click
        /// events keep their helpers.
        /// </summary>
        public void remove_OnDClickGrid(CELLLib._DCellEvents_OnDClickGridEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnDClickGridDelegate != null) && sinkHelper.m_OnDClickGridDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnRClickGrid handler. Like the other add_ methods, it holds the provider lock
        /// while it calls into the COM object.
        /// </summary>
        public void add_OnRClickGrid(CELLLib._DCellEvents_OnRClickGridEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnRClickGridDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnRClickGrid registration. A null helper list, left by earlier removals,
        /// makes this a no-op.
        /// </summary>
        public void remove_OnRClickGrid(CELLLib._DCellEvents_OnRClickGridEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnRClickGridDelegate != null) && sinkHelper.m_OnRClickGridDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnLClickGrid handler by advising a new helper and keeping it, with its
        /// cookie, in the shared list.
        /// </summary>
        public void add_OnLClickGrid(CELLLib._DCellEvents_OnLClickGridEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnLClickGridDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds the first helper whose m_OnLClickGridDelegate equals eventSink. The connection
        /// point is released only when that was the list's last helper.
        /// </summary>
        public void remove_OnLClickGrid(CELLLib._DCellEvents_OnLClickGridEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnLClickGridDelegate != null) && sinkHelper.m_OnLClickGridDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnAllowChartGuide handler in m_OnAllowChartGuideDelegate, separate from the VBS
        /// variant's field.
        /// </summary>
        public void add_OnAllowChartGuide(CELLLib._DCellEvents_OnAllowChartGuideEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowChartGuideDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnAllowChartGuide registration. An OnAllowChartGuideVBS helper with the same
        /// delegate is left advised.
        /// </summary>
        public void remove_OnAllowChartGuide(CELLLib._DCellEvents_OnAllowChartGuideEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowChartGuideDelegate != null) && sinkHelper.m_OnAllowChartGuideDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnAllowInputFormula handler, separate from OnAllowInputFormulaVBS and from
        /// the OnInputFormula events.
        /// </summary>
        public void add_OnAllowInputFormula(CELLLib._DCellEvents_OnAllowInputFormulaEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowInputFormulaDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Matches only m_OnAllowInputFormulaDelegate. Example: with helpers [InputFormula h,
        /// AllowInputFormula h], passing h removes index 1.
        /// </summary>
        public void remove_OnAllowInputFormula(CELLLib._DCellEvents_OnAllowInputFormulaEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowInputFormulaDelegate != null) && sinkHelper.m_OnAllowInputFormulaDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnPageChange handler. If no connection point is held, Init looks one up first,
        /// inside the same lock.
        /// </summary>
        public void add_OnPageChange(CELLLib._DCellEvents_OnPageChangeEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnPageChangeDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the earliest OnPageChange helper with an equal delegate and unadvises its
        /// cookie.
        /// </summary>
        public void remove_OnPageChange(CELLLib._DCellEvents_OnPageChangeEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnPageChangeDelegate != null) && sinkHelper.m_OnPageChangeDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnTopRowChange handler with a fresh helper. Registration order decides
        /// which equal helper a later remove_ call takes out first.
        /// </summary>
        public void add_OnTopRowChange(CELLLib._DCellEvents_OnTopRowChangeEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnTopRowChangeDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnTopRowChange registration. When the list had only that helper, the
        /// connection point is released as well.
        /// </summary>
        public void remove_OnTopRowChange(CELLLib._DCellEvents_OnTopRowChangeEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnTopRowChangeDelegate != null) && sinkHelper.m_OnTopRowChangeDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnLeftColChange handler via m_OnLeftColChangeDelegate, on its own COM
        /// connection.
        /// </summary>
        public void add_OnLeftColChange(CELLLib._DCellEvents_OnLeftColChangeEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnLeftColChangeDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds the first helper whose m_OnLeftColChangeDelegate equals eventSink. Other change
        /// events in the list are not affected.
        /// </summary>
        public void remove_OnLeftColChange(CELLLib._DCellEvents_OnLeftColChangeEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnLeftColChangeDelegate != null) && sinkHelper.m_OnLeftColChangeDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnCellChange handler, separate from OnRowChange and OnColChange, each of
        /// which has its own field.
        /// </summary>
        public void add_OnCellChange(CELLLib._DCellEvents_OnCellChangeEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnCellChangeDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnCellChange registration. Example: with [CellChange h, RowChange h,
        /// ColChange h] stored, this removes index 0 and keeps the connection point because
        /// eventsCount was 3.
        /// </summary>
        public void remove_OnCellChange(CELLLib._DCellEvents_OnCellChangeEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnCellChangeDelegate != null) && sinkHelper.m_OnCellChangeDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnRowChange handler. The cookie is stored on the helper so that
        /// remove_OnRowChange can unadvise exactly this connection.
        /// </summary>
        public void add_OnRowChange(CELLLib._DCellEvents_OnRowChangeEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnRowChangeDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the earliest helper with an equal m_OnRowChangeDelegate. If no helper matches,
        /// the list and connection point are unchanged.
        /// </summary>
        public void remove_OnRowChange(CELLLib._DCellEvents_OnRowChangeEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnRowChangeDelegate != null) && sinkHelper.m_OnRowChangeDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnColChange handler by advising a new helper on the shared connection
        /// point.
        /// </summary>
        public void add_OnColChange(CELLLib._DCellEvents_OnColChangeEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnColChangeDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnColChange registration. Because eventsCount is read before the removal, it
        /// reaches 1 only when this was the last helper of any kind.
        /// </summary>
        public void remove_OnColChange(CELLLib._DCellEvents_OnColChangeEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnColChangeDelegate != null) && sinkHelper.m_OnColChangeDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnAllowSizeSideLabel handler, separate from OnAllowSizeSideLabelVBS.
        /// </summary>
        public void add_OnAllowSizeSideLabel(CELLLib._DCellEvents_OnAllowSizeSideLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowSizeSideLabelDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds the first helper whose m_OnAllowSizeSideLabelDelegate equals eventSink. The VBS
        /// variant's helpers are skipped.
        /// </summary>
        public void remove_OnAllowSizeSideLabel(CELLLib._DCellEvents_OnAllowSizeSideLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowSizeSideLabelDelegate != null) && sinkHelper.m_OnAllowSizeSideLabelDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnAllowSizeTopLabel handler through m_OnAllowSizeTopLabelDelegate on a new
        /// helper and cookie.
        /// </summary>
        public void add_OnAllowSizeTopLabel(CELLLib._DCellEvents_OnAllowSizeTopLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowSizeTopLabelDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnAllowSizeTopLabel registration and releases the connection point if the
        /// list is left empty.
        /// </summary>
        public void remove_OnAllowSizeTopLabel(CELLLib._DCellEvents_OnAllowSizeTopLabelEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowSizeTopLabelDelegate != null) && sinkHelper.m_OnAllowSizeTopLabelDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnAllowSizeCol handler, distinct from the InGrid and VBS column-size variants.
        /// </summary>
        public void add_OnAllowSizeCol(CELLLib._DCellEvents_OnAllowSizeColEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowSizeColDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the earliest helper with an equal m_OnAllowSizeColDelegate. Column-size variants
        /// stored under other fields stay advised.
        /// </summary>
        public void remove_OnAllowSizeCol(CELLLib._DCellEvents_OnAllowSizeColEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowSizeColDelegate != null) && sinkHelper.m_OnAllowSizeColDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnAllowSizeRow handler with its own helper. On a provider with no
        /// connection point, Init runs first.
        /// </summary>
        public void add_OnAllowSizeRow(CELLLib._DCellEvents_OnAllowSizeRowEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowSizeRowDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnAllowSizeRow registration. Example: one OnAllowSizeRow helper and one
        /// OnAllowSizeRowVBS helper give eventsCount 2, so removing this one keeps the connection
        /// point.
        /// </summary>
        public void remove_OnAllowSizeRow(CELLLib._DCellEvents_OnAllowSizeRowEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowSizeRowDelegate != null) && sinkHelper.m_OnAllowSizeRowDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Adds an OnAllowMove handler in m_OnAllowMoveDelegate; remove_OnAllowMoveVBS never
        /// matches it.
        /// </summary>
        public void add_OnAllowMove(CELLLib._DCellEvents_OnAllowMoveEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnAllowMoveDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds the first helper whose m_OnAllowMoveDelegate equals eventSink, removes it and
        /// unadvises its cookie.
        /// </summary>
        public void remove_OnAllowMove(CELLLib._DCellEvents_OnAllowMoveEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnAllowMoveDelegate != null) && sinkHelper.m_OnAllowMoveDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Registers an OnNewPageSetup handler through a new helper. As with every add_ method, the
        /// lock is released in the finally block even if the registration fails.
        /// </summary>
        public void add_OnNewPageSetup(CELLLib._DCellEvents_OnNewPageSetupEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                // Init
                if (m_ConnectionPoint == null) {
                    Init();
                }

                // Advise
                CELLLib._DCellEvents_SinkHelper sinkHelper = new CELLLib._DCellEvents_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(sinkHelper, out cookie);
                sinkHelper.m_dwCookie = cookie;
                sinkHelper.m_OnNewPageSetupDelegate = eventSink;
                m_aEventSinkHelpers.Add(sinkHelper);
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes one OnNewPageSetup registration. When it was the last helper of any event, the
        /// connection point is released and the next add_ calls Init again.
        /// </summary>
        public void remove_OnNewPageSetup(CELLLib._DCellEvents_OnNewPageSetupEventHandler eventSink) {
            Monitor.Enter(this);
            try {
                int eventsCount = (m_aEventSinkHelpers != null) ? m_aEventSinkHelpers.Count : 0;
                
                for (int i = 0; i < eventsCount; i++) {
                    CELLLib._DCellEvents_SinkHelper sinkHelper = ((CELLLib._DCellEvents_SinkHelper)(m_aEventSinkHelpers[i]));
                    
                    if ((sinkHelper.m_OnNewPageSetupDelegate != null) && sinkHelper.m_OnNewPageSetupDelegate.Equals(eventSink)) {
                        m_aEventSinkHelpers.RemoveAt(i);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        
                        if (eventsCount <= 1) {
                            Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        
                        break;
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Stores the event source for later lookups. The cast throws InvalidCastException when
        /// container does not expose UCOMIConnectionPointContainer. No connection point is
        /// requested here; Init runs on the first add_ call, so a provider that never receives a
        /// subscription never calls Advise.
        /// </summary>
        public _DCellEvents_EventProvider(object container) {
            m_ConnectionPointContainer = ((System.Runtime.InteropServices.UCOMIConnectionPointContainer)(container));
        }

        /// <summary>
        /// Tells the runtime not to finalize this object; the class declares no finalizer of its own.
        /// </summary>
        public void Dispose() {
            // This is the only statement in Dispose. Helpers still in m_aEventSinkHelpers stay
            // advised, and m_ConnectionPoint is not released by this call; both of those happen
            // only through the remove_ methods.
            System.GC.SuppressFinalize(this);
        }
    }
}
#pragma warning restore 1591
