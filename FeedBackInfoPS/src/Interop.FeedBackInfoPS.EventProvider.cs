/*
 * Connects .NET event handlers to a COM object's outgoing events through the COM connection-point
 * protocol. The constructor stores the COM object as a connection-point container. The first add_
 * call runs Init, which finds the connection point and creates the list of sink helpers. Each add_
 * method advises a new sink helper holding one handler and its cookie. Each remove_ method
 * unadvises the first helper holding an equal handler, and once the last helper is gone it
 * releases the connection point and clears both fields, so a later add_ starts over with Init.
 * Every add and remove method locks on the instance while it reads or changes this shared state.
 */
namespace FeedBackInfoPS {
    internal sealed partial class __FeedBackInfoControl_EventProvider : __FeedBackInfoControl_Event, System.IDisposable {
        /// <summary>
        /// Set once by the constructor and read only by Init; it stays in place after the
        /// connection point is released, so Init can run again later.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// One sink helper per successful add_ call, in the order they were added; null before the
        /// first add_ and again after the last matching remove_, which is what the remove_ methods
        /// check to return early.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means not yet initialized or already released; each add_ method checks this field
        /// to decide whether Init must run first.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        /// <summary>
        /// Asks the container for the connection point of one event interface and starts an empty
        /// helper list; called only from the add_ methods while they hold the lock.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint tempConnectionPoint = null;
            // The sixteen bytes go through the Guid constructor that takes a byte array and name
            // the outgoing interface passed to FindConnectionPoint; their value is not interpreted
            // here.
            System.Guid tempGUID = new System.Guid(new byte[] { 20, 147, 7, 22, 101, 20, 214, 75, 170, 125, 214, 85, 221, 186, 207, 169 });
            // The ComTypes interface turns a failing HRESULT into an exception, so the assignments
            // below are skipped, m_ConnectionPoint stays null, and the next add_ call tries Init
            // again.
            m_ConnectionPointContainer.FindConnectionPoint(ref tempGUID, out tempConnectionPoint);
            m_ConnectionPoint = tempConnectionPoint;
            // Created only after the connection point is found, so a non-null list always has a
            // connection point to unadvise against.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        /// <summary>
        /// Every call advises a separate sink, even for a handler already added, so adding the same
        /// handler twice yields two helpers with two cookies, and removing it twice is needed to
        /// undo both.
        /// </summary>
        public void add_Click(FeedBackInfoPS.__FeedBackInfoControl_ClickEventHandler handler) {
            lock (this) {
                // Lazy start: no connection is made until the first handler of any event is added.
                if (m_ConnectionPoint == null)
                    Init();
                FeedBackInfoPS.__FeedBackInfoControl_SinkHelper newSink = new FeedBackInfoPS.__FeedBackInfoControl_SinkHelper();
                int cookie = 0;
                // Advise registers the sink with the COM source and returns the cookie that
                // Unadvise needs later; if Advise throws, the helper is never stored and the list
                // is unchanged.
                m_ConnectionPoint.Advise(newSink, out cookie);
                newSink.m_dwCookie = cookie;
                // Only this event's field is filled; the other delegate fields of the helper stay
                // null, which lets each remove_ method skip helpers that belong to other events.
                newSink.m_ClickDelegate = handler;
                m_aEventSinkHelpers.Add(newSink);
            }
        }
        /// <summary>
        /// Does nothing if no handlers exist or none is equal to the given one.
        /// </summary>
        public void remove_Click(FeedBackInfoPS.__FeedBackInfoControl_ClickEventHandler handler) {
            lock (this) {
                // Null after the last helper was removed or before any add_, so there is no
                // connection point to unadvise against.
                if (m_aEventSinkHelpers == null)
                    return;
                // Taken before the loop; the loop breaks right after RemoveAt, so the shrunken
                // list is never indexed with the stale count.
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    FeedBackInfoPS.__FeedBackInfoControl_SinkHelper sinkHelper = ((FeedBackInfoPS.__FeedBackInfoControl_SinkHelper)m_aEventSinkHelpers[index]);
                    // Delegate equality compares target and method, so a newly built delegate for
                    // the same method on the same object still matches; only the first match is
                    // removed.
                    if (sinkHelper.m_ClickDelegate != null && sinkHelper.m_ClickDelegate.Equals(handler)) {
                        // The helper is taken out of the list before Unadvise runs, so if Unadvise
                        // throws the helper is no longer tracked.
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        // Count is the size before removal, so 1 means the list is now empty; for
                        // example, with Click and KeyUp helpers present, count is 2, and removing
                        // Click keeps the connection point for KeyUp.
                        if (count == 1) {
                            // Drops the runtime callable wrapper's reference to the connection
                            // point; the next add_ obtains a fresh one through Init.
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        // Stops at the first match, which also keeps the loop from reading past
                        // the shortened list.
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Same steps as add_Click, but the handler is stored in the helper's DblClick field, so
        /// the helper answers only that event's removal.
        /// </summary>
        public void add_DblClick(FeedBackInfoPS.__FeedBackInfoControl_DblClickEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                FeedBackInfoPS.__FeedBackInfoControl_SinkHelper newSink = new FeedBackInfoPS.__FeedBackInfoControl_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(newSink, out cookie);
                newSink.m_dwCookie = cookie;
                newSink.m_DblClickDelegate = handler;
                m_aEventSinkHelpers.Add(newSink);
            }
        }
        /// <summary>
        /// Same search as remove_Click but matches on the DblClick field; a DblClick helper is the
        /// last one only if no other event has handlers, and only then is the connection point
        /// released.
        /// </summary>
        public void remove_DblClick(FeedBackInfoPS.__FeedBackInfoControl_DblClickEventHandler handler) {
            lock (this) {
                if (m_aEventSinkHelpers == null)
                    return;
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    FeedBackInfoPS.__FeedBackInfoControl_SinkHelper sinkHelper = ((FeedBackInfoPS.__FeedBackInfoControl_SinkHelper)m_aEventSinkHelpers[index]);
                    if (sinkHelper.m_DblClickDelegate != null && sinkHelper.m_DblClickDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if (count == 1) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Mirrors add_Click with the handler in the KeyDown field; a separate Advise call and
        /// cookie per handler, even when the connection point already exists.
        /// </summary>
        public void add_KeyDown(FeedBackInfoPS.__FeedBackInfoControl_KeyDownEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                FeedBackInfoPS.__FeedBackInfoControl_SinkHelper newSink = new FeedBackInfoPS.__FeedBackInfoControl_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(newSink, out cookie);
                newSink.m_dwCookie = cookie;
                newSink.m_KeyDownDelegate = handler;
                m_aEventSinkHelpers.Add(newSink);
            }
        }
        /// <summary>
        /// Matches on the KeyDown field only; helpers for other events have it null and are skipped
        /// by the null check.
        /// </summary>
        public void remove_KeyDown(FeedBackInfoPS.__FeedBackInfoControl_KeyDownEventHandler handler) {
            lock (this) {
                if (m_aEventSinkHelpers == null)
                    return;
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    FeedBackInfoPS.__FeedBackInfoControl_SinkHelper sinkHelper = ((FeedBackInfoPS.__FeedBackInfoControl_SinkHelper)m_aEventSinkHelpers[index]);
                    if (sinkHelper.m_KeyDownDelegate != null && sinkHelper.m_KeyDownDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if (count == 1) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Same pattern with the KeyPress field; the lock keeps Init from running twice when two
        /// threads add their first handlers together.
        /// </summary>
        public void add_KeyPress(FeedBackInfoPS.__FeedBackInfoControl_KeyPressEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                FeedBackInfoPS.__FeedBackInfoControl_SinkHelper newSink = new FeedBackInfoPS.__FeedBackInfoControl_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(newSink, out cookie);
                newSink.m_dwCookie = cookie;
                newSink.m_KeyPressDelegate = handler;
                m_aEventSinkHelpers.Add(newSink);
            }
        }
        /// <summary>
        /// Removes the first helper whose KeyPress field equals the handler; the early return
        /// covers the list being null.
        /// </summary>
        public void remove_KeyPress(FeedBackInfoPS.__FeedBackInfoControl_KeyPressEventHandler handler) {
            lock (this) {
                if (m_aEventSinkHelpers == null)
                    return;
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    FeedBackInfoPS.__FeedBackInfoControl_SinkHelper sinkHelper = ((FeedBackInfoPS.__FeedBackInfoControl_SinkHelper)m_aEventSinkHelpers[index]);
                    if (sinkHelper.m_KeyPressDelegate != null && sinkHelper.m_KeyPressDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if (count == 1) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Same as add_Click with the KeyUp field filled; the returned cookie is kept on the helper
        /// for the matching remove.
        /// </summary>
        public void add_KeyUp(FeedBackInfoPS.__FeedBackInfoControl_KeyUpEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                FeedBackInfoPS.__FeedBackInfoControl_SinkHelper newSink = new FeedBackInfoPS.__FeedBackInfoControl_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(newSink, out cookie);
                newSink.m_dwCookie = cookie;
                newSink.m_KeyUpDelegate = handler;
                m_aEventSinkHelpers.Add(newSink);
            }
        }
        /// <summary>
        /// Matches on KeyUp; emptying the list here, as in the other remove_ methods, releases the
        /// shared connection point for every event type.
        /// </summary>
        public void remove_KeyUp(FeedBackInfoPS.__FeedBackInfoControl_KeyUpEventHandler handler) {
            lock (this) {
                if (m_aEventSinkHelpers == null)
                    return;
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    FeedBackInfoPS.__FeedBackInfoControl_SinkHelper sinkHelper = ((FeedBackInfoPS.__FeedBackInfoControl_SinkHelper)m_aEventSinkHelpers[index]);
                    if (sinkHelper.m_KeyUpDelegate != null && sinkHelper.m_KeyUpDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if (count == 1) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Same advise-and-store steps, with the handler in the MouseDown field.
        /// </summary>
        public void add_MouseDown(FeedBackInfoPS.__FeedBackInfoControl_MouseDownEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                FeedBackInfoPS.__FeedBackInfoControl_SinkHelper newSink = new FeedBackInfoPS.__FeedBackInfoControl_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(newSink, out cookie);
                newSink.m_dwCookie = cookie;
                newSink.m_MouseDownDelegate = handler;
                m_aEventSinkHelpers.Add(newSink);
            }
        }
        /// <summary>
        /// Matches on the MouseDown field and unadvises with that helper's own cookie, leaving
        /// other subscriptions in place.
        /// </summary>
        public void remove_MouseDown(FeedBackInfoPS.__FeedBackInfoControl_MouseDownEventHandler handler) {
            lock (this) {
                if (m_aEventSinkHelpers == null)
                    return;
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    FeedBackInfoPS.__FeedBackInfoControl_SinkHelper sinkHelper = ((FeedBackInfoPS.__FeedBackInfoControl_SinkHelper)m_aEventSinkHelpers[index]);
                    if (sinkHelper.m_MouseDownDelegate != null && sinkHelper.m_MouseDownDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if (count == 1) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Same pattern for MouseMove; each added handler is a separate COM subscription, so this
        /// event's handlers share no helper.
        /// </summary>
        public void add_MouseMove(FeedBackInfoPS.__FeedBackInfoControl_MouseMoveEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                FeedBackInfoPS.__FeedBackInfoControl_SinkHelper newSink = new FeedBackInfoPS.__FeedBackInfoControl_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(newSink, out cookie);
                newSink.m_dwCookie = cookie;
                newSink.m_MouseMoveDelegate = handler;
                m_aEventSinkHelpers.Add(newSink);
            }
        }
        /// <summary>
        /// Removes one MouseMove subscription; calling it with a handler never added leaves all
        /// state unchanged.
        /// </summary>
        public void remove_MouseMove(FeedBackInfoPS.__FeedBackInfoControl_MouseMoveEventHandler handler) {
            lock (this) {
                if (m_aEventSinkHelpers == null)
                    return;
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    FeedBackInfoPS.__FeedBackInfoControl_SinkHelper sinkHelper = ((FeedBackInfoPS.__FeedBackInfoControl_SinkHelper)m_aEventSinkHelpers[index]);
                    if (sinkHelper.m_MouseMoveDelegate != null && sinkHelper.m_MouseMoveDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if (count == 1) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Same pattern with the MouseUp field set after Advise returns its cookie.
        /// </summary>
        public void add_MouseUp(FeedBackInfoPS.__FeedBackInfoControl_MouseUpEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                FeedBackInfoPS.__FeedBackInfoControl_SinkHelper newSink = new FeedBackInfoPS.__FeedBackInfoControl_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(newSink, out cookie);
                newSink.m_dwCookie = cookie;
                newSink.m_MouseUpDelegate = handler;
                m_aEventSinkHelpers.Add(newSink);
            }
        }
        /// <summary>
        /// Matches on MouseUp; the count check releases the connection point only when this was the
        /// final helper.
        /// </summary>
        public void remove_MouseUp(FeedBackInfoPS.__FeedBackInfoControl_MouseUpEventHandler handler) {
            lock (this) {
                if (m_aEventSinkHelpers == null)
                    return;
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    FeedBackInfoPS.__FeedBackInfoControl_SinkHelper sinkHelper = ((FeedBackInfoPS.__FeedBackInfoControl_SinkHelper)m_aEventSinkHelpers[index]);
                    if (sinkHelper.m_MouseUpDelegate != null && sinkHelper.m_MouseUpDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if (count == 1) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Same steps, storing the handler in the Change field.
        /// </summary>
        public void add_Change(FeedBackInfoPS.__FeedBackInfoControl_ChangeEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                FeedBackInfoPS.__FeedBackInfoControl_SinkHelper newSink = new FeedBackInfoPS.__FeedBackInfoControl_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(newSink, out cookie);
                newSink.m_dwCookie = cookie;
                newSink.m_ChangeDelegate = handler;
                m_aEventSinkHelpers.Add(newSink);
            }
        }
        /// <summary>
        /// Matches on the Change field; removal order is independent of add order because the loop
        /// scans from the start.
        /// </summary>
        public void remove_Change(FeedBackInfoPS.__FeedBackInfoControl_ChangeEventHandler handler) {
            lock (this) {
                if (m_aEventSinkHelpers == null)
                    return;
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    FeedBackInfoPS.__FeedBackInfoControl_SinkHelper sinkHelper = ((FeedBackInfoPS.__FeedBackInfoControl_SinkHelper)m_aEventSinkHelpers[index]);
                    if (sinkHelper.m_ChangeDelegate != null && sinkHelper.m_ChangeDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if (count == 1) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Same steps, storing the handler in the WasChanged field.
        /// </summary>
        public void add_WasChanged(FeedBackInfoPS.__FeedBackInfoControl_WasChangedEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null)
                    Init();
                FeedBackInfoPS.__FeedBackInfoControl_SinkHelper newSink = new FeedBackInfoPS.__FeedBackInfoControl_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(newSink, out cookie);
                newSink.m_dwCookie = cookie;
                newSink.m_WasChangedDelegate = handler;
                m_aEventSinkHelpers.Add(newSink);
            }
        }
        /// <summary>
        /// Matches on the WasChanged field and follows the same unadvise and release rules as
        /// remove_Click.
        /// </summary>
        public void remove_WasChanged(FeedBackInfoPS.__FeedBackInfoControl_WasChangedEventHandler handler) {
            lock (this) {
                if (m_aEventSinkHelpers == null)
                    return;
                int count = m_aEventSinkHelpers.Count;
                for (int index = 0; index < count; index++) {
                    FeedBackInfoPS.__FeedBackInfoControl_SinkHelper sinkHelper = ((FeedBackInfoPS.__FeedBackInfoControl_SinkHelper)m_aEventSinkHelpers[index]);
                    if (sinkHelper.m_WasChangedDelegate != null && sinkHelper.m_WasChangedDelegate.Equals(handler)) {
                        m_aEventSinkHelpers.RemoveAt(index);
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        if (count == 1) {
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// The cast throws InvalidCastException if the object does not implement
        /// IConnectionPointContainer; no connection point is looked up until the first add_ call.
        /// </summary>
        public __FeedBackInfoControl_EventProvider(System.Object container) {
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)container;
        }
        public void Dispose() {
            // C# cannot call Finalize directly, so it is invoked through reflection; Invoke
            // dispatches virtually, so whatever finalizer the runtime type has runs now, with the
            // usual exception wrapping of reflected calls.
            typeof(System.Object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
            // Keeps the garbage collector from running that finalizer a second time after Dispose
            // already ran it.
            System.GC.SuppressFinalize(this);
        }
    }
}
