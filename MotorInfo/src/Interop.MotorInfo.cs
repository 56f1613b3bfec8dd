/*
 * Connects handlers for the control's events to a COM connection point. Each add_ method wraps the
 * handler in a new __Motor_SinkHelper, advises that helper on the connection point, and keeps it
 * with its cookie in one list shared by every event kind. Each remove_ method finds the first
 * helper holding an equal delegate, unadvises it by its cookie and drops it from the list. The
 * connection point is looked up from the container given to the constructor on the first add, and
 * again on the first add after the list has emptied. All adds and removes lock on the provider
 * instance, so lookup, advising and list changes never interleave.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace MotorInfo
{
    internal sealed partial class __Motor_EventProvider : __Motor_Event, IDisposable
    {
        /// <summary>
        /// Set once by the constructor; Init asks it for the connection point each time the
        /// connection point is looked up again.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;

        /// <summary>
        /// One list for every event kind, holding one helper per add call; a handler added twice
        /// gets two entries. It is null before the first add and again after the last remove, and
        /// remove methods treat null as nothing to do.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;

        /// <summary>
        /// Doubles as the "needs Init" flag: every add_ method calls Init while this is null, and
        /// the final remove sets it back to null.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Called only under the instance lock by an add_ method that found no connection point. It
        /// looks up the point for one fixed interface ID and then creates a fresh, empty helper
        /// list.
        /// </summary>
        private void Init()
        {
            IConnectionPoint ppCP = null;
            Guid riid = default(Guid);
            // The Guid(byte[]) constructor reads its first three fields in little-endian order, so
            // this array doesn't match the usual text form of the ID read left to right.
            byte[] iidBytes = new byte[16];
            iidBytes[0] = 161;
            iidBytes[1] = byte.MaxValue;
            iidBytes[2] = 173;
            iidBytes[3] = 193;
            iidBytes[4] = 142;
            iidBytes[5] = 124;
            iidBytes[6] = 238;
            iidBytes[7] = 74;
            iidBytes[8] = 160;
            iidBytes[9] = 238;
            iidBytes[10] = 115;
            iidBytes[11] = 222;
            iidBytes[12] = 28;
            iidBytes[13] = 229;
            iidBytes[14] = 8;
            iidBytes[15] = 52;
            riid = new Guid(iidBytes);
            // The runtime turns a failing COM result here into an exception. Both fields below are
            // then left unassigned, so the next add runs Init again.
            m_ConnectionPointContainer.FindConnectionPoint(ref riid, out ppCP);
            m_ConnectionPoint = ppCP;
            // A new list replaces any old one, which is always null by now, because Init only runs
            // while the connection point is null and both are cleared together.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        public void add_Click(__Motor_ClickEventHandler handler)
        {
            // The same lock object is used by every add and remove, so a Click add and a KeyDown
            // remove on two threads are serialized too.
            System.Threading.Monitor.Enter(this);
            __Motor_SinkHelper motor_SinkHelper = default(__Motor_SinkHelper);
            int dwCookie = default(int);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                // Each subscription gets its own helper and so its own Advise cookie;
                // subscriptions never share a helper, even for the same event.
                motor_SinkHelper = new __Motor_SinkHelper();
                dwCookie = 0;
                // If Advise throws, the helper is never stored in the list, the handler stays
                // unsubscribed, and the finally block still releases the lock.
                m_ConnectionPoint.Advise(motor_SinkHelper, out dwCookie);
                // The cookie is kept so the matching remove can Unadvise exactly this
                // registration.
                motor_SinkHelper.m_dwCookie = dwCookie;
                // Only the Click slot is filled; the helper's other delegate slots stay null,
                // which is what lets the remove methods for other events skip it.
                motor_SinkHelper.m_ClickDelegate = handler;
                m_aEventSinkHelpers.Add(motor_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Does nothing if the list is null or no helper holds an equal Click delegate. Removing a
        /// handler that was added twice takes two calls, since only the first match goes.
        /// </summary>
        public void remove_Click(__Motor_ClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    // Taken before RemoveAt, so it still counts the helper about to be removed.
                    // The count > 1 test below therefore asks whether other helpers, of any event
                    // kind, were in the list.
                    int count = m_aEventSinkHelpers.Count;
                    int i = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __Motor_SinkHelper motor_SinkHelper = (__Motor_SinkHelper)m_aEventSinkHelpers[i];
                            // Delegate.Equals matches on target and method, so a new delegate
                            // built from the same method and object still finds the stored one.
                            // The null check skips helpers that serve other events.
                            if (motor_SinkHelper.m_ClickDelegate != null && motor_SinkHelper.m_ClickDelegate.Equals(handler))
                            {
                                // The helper leaves the list before Unadvise is called, so if
                                // Unadvise throws, the list no longer refers to this registration.
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(motor_SinkHelper.m_dwCookie);
                                // For example, with one Click helper and one MouseMove helper,
                                // count is 2, so removing Click keeps the connection point for
                                // MouseMove. Removing MouseMove later sees count 1 and releases
                                // it.
                                if (count > 1)
                                {
                                    break;
                                }
                                // That was the last subscriber, so the connection point is
                                // released and both fields are cleared together. The next add then
                                // runs Init again. A control written in managed code hands out a
                                // managed connection point, which has no COM reference to release.
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            // No match on this entry; the scan stops once every entry counted at
                            // the start has been checked.
                            i++;
                            if (i >= count)
                            {
                                break;
                            }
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
        /// Same subscription path as the Click add, but the handler goes into the helper's DblClick
        /// slot; a DblClick subscription advises its own helper even when Click handlers are
        /// already registered.
        /// </summary>
        public void add_DblClick(__Motor_DblClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            __Motor_SinkHelper motor_SinkHelper = default(__Motor_SinkHelper);
            int dwCookie = default(int);
            try
            {
                // Both the first add and the first add after the last remove reach Init here,
                // because the final remove clears this field.
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                motor_SinkHelper = new __Motor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(motor_SinkHelper, out dwCookie);
                motor_SinkHelper.m_dwCookie = dwCookie;
                motor_SinkHelper.m_DblClickDelegate = handler;
                m_aEventSinkHelpers.Add(motor_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the first helper whose DblClick delegate equals the handler. A Click helper
        /// registered with the same method isn't touched, because its DblClick slot is null.
        /// </summary>
        public void remove_DblClick(__Motor_DblClickEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    int i = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __Motor_SinkHelper motor_SinkHelper = (__Motor_SinkHelper)m_aEventSinkHelpers[i];
                            if (motor_SinkHelper.m_DblClickDelegate != null && motor_SinkHelper.m_DblClickDelegate.Equals(handler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                // The cookie stored when this helper was advised identifies which
                                // registration the connection point drops.
                                m_ConnectionPoint.Unadvise(motor_SinkHelper.m_dwCookie);
                                // The count includes helpers for other events, so the connection
                                // point stays while any subscription remains.
                                if (count > 1)
                                {
                                    break;
                                }
                                // Releasing only after the last helper is unadvised keeps one
                                // connection point shared by all remaining subscriptions.
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i++;
                            if (i >= count)
                            {
                                break;
                            }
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
        /// Same pattern for KeyDown: lock, look up the connection point if it's missing, advise a
        /// new helper, then record its cookie and handler.
        /// </summary>
        public void add_KeyDown(__Motor_KeyDownEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            __Motor_SinkHelper motor_SinkHelper = default(__Motor_SinkHelper);
            int dwCookie = default(int);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                motor_SinkHelper = new __Motor_SinkHelper();
                dwCookie = 0;
                // Advise is called before the helper joins the list, so the list only ever holds
                // helpers that were advised.
                m_ConnectionPoint.Advise(motor_SinkHelper, out dwCookie);
                motor_SinkHelper.m_dwCookie = dwCookie;
                motor_SinkHelper.m_KeyDownDelegate = handler;
                m_aEventSinkHelpers.Add(motor_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Scans in list order, so with duplicate KeyDown handlers the earliest one added is
        /// removed first.
        /// </summary>
        public void remove_KeyDown(__Motor_KeyDownEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    int i = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __Motor_SinkHelper motor_SinkHelper = (__Motor_SinkHelper)m_aEventSinkHelpers[i];
                            if (motor_SinkHelper.m_KeyDownDelegate != null && motor_SinkHelper.m_KeyDownDelegate.Equals(handler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                // Unadvise follows RemoveAt, while the lock is still held, so no
                                // add can run Init between the two.
                                m_ConnectionPoint.Unadvise(motor_SinkHelper.m_dwCookie);
                                if (count > 1)
                                {
                                    break;
                                }
                                // Reached only when the removed helper was the sole entry, i.e.
                                // count was 1.
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i++;
                            if (i >= count)
                            {
                                break;
                            }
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
        /// KeyPress subscription follows the same locked path; the helper's cookie and delegate are
        /// set while the lock is held, before any other add or remove can read the list.
        /// </summary>
        public void add_KeyPress(__Motor_KeyPressEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            __Motor_SinkHelper motor_SinkHelper = default(__Motor_SinkHelper);
            int dwCookie = default(int);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                motor_SinkHelper = new __Motor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(motor_SinkHelper, out dwCookie);
                motor_SinkHelper.m_dwCookie = dwCookie;
                motor_SinkHelper.m_KeyPressDelegate = handler;
                // The list grows by one on every successful add, whatever the event kind.
                m_aEventSinkHelpers.Add(motor_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// A null handler never matches, because Equals on a stored delegate returns false for
        /// null; the call then just scans and returns.
        /// </summary>
        public void remove_KeyPress(__Motor_KeyPressEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    int i = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __Motor_SinkHelper motor_SinkHelper = (__Motor_SinkHelper)m_aEventSinkHelpers[i];
                            // Only helpers created by add_KeyPress have this slot set, so helpers
                            // for other events are stepped over here.
                            if (motor_SinkHelper.m_KeyPressDelegate != null && motor_SinkHelper.m_KeyPressDelegate.Equals(handler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(motor_SinkHelper.m_dwCookie);
                                if (count > 1)
                                {
                                    break;
                                }
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                // Both fields go null together; the next add sees the null
                                // connection point and rebuilds the list in Init.
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i++;
                            if (i >= count)
                            {
                                break;
                            }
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
        /// KeyUp subscription: each call adds one more advised helper, even when the same handler
        /// is already subscribed.
        /// </summary>
        public void add_KeyUp(__Motor_KeyUpEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            __Motor_SinkHelper motor_SinkHelper = default(__Motor_SinkHelper);
            int dwCookie = default(int);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                motor_SinkHelper = new __Motor_SinkHelper();
                dwCookie = 0;
                // The out cookie is written by the connection point; the 0 given just before only
                // sets the local before the call.
                m_ConnectionPoint.Advise(motor_SinkHelper, out dwCookie);
                motor_SinkHelper.m_dwCookie = dwCookie;
                motor_SinkHelper.m_KeyUpDelegate = handler;
                m_aEventSinkHelpers.Add(motor_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes at most one KeyUp subscription per call; with the list holding [KeyUp A, KeyUp
        /// A], the first call removes index 0 and keeps the connection point, because count was 2.
        /// </summary>
        public void remove_KeyUp(__Motor_KeyUpEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    int i = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __Motor_SinkHelper motor_SinkHelper = (__Motor_SinkHelper)m_aEventSinkHelpers[i];
                            if (motor_SinkHelper.m_KeyUpDelegate != null && motor_SinkHelper.m_KeyUpDelegate.Equals(handler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(motor_SinkHelper.m_dwCookie);
                                if (count > 1)
                                {
                                    break;
                                }
                                // Marshal.ReleaseComObject throws for objects that aren't runtime
                                // callable wrappers, which is why it is guarded by IsComObject.
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i++;
                            if (i >= count)
                            {
                                break;
                            }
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
        /// MouseDown subscription; lookup, Advise and the list update all happen inside one hold of
        /// the instance lock.
        /// </summary>
        public void add_MouseDown(__Motor_MouseDownEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            __Motor_SinkHelper motor_SinkHelper = default(__Motor_SinkHelper);
            int dwCookie = default(int);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                motor_SinkHelper = new __Motor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(motor_SinkHelper, out dwCookie);
                motor_SinkHelper.m_dwCookie = dwCookie;
                // Filling only the MouseDown slot lets remove_MouseDown find this helper and keeps
                // every other remove method from matching it.
                motor_SinkHelper.m_MouseDownDelegate = handler;
                m_aEventSinkHelpers.Add(motor_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same linear search as the other remove methods, but it compares only the MouseDown slot
        /// of each helper.
        /// </summary>
        public void remove_MouseDown(__Motor_MouseDownEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    // The list can't change during the loop, because every writer takes the same
                    // lock, so this count stays valid until RemoveAt, after which the loop ends at
                    // once.
                    int count = m_aEventSinkHelpers.Count;
                    int i = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __Motor_SinkHelper motor_SinkHelper = (__Motor_SinkHelper)m_aEventSinkHelpers[i];
                            if (motor_SinkHelper.m_MouseDownDelegate != null && motor_SinkHelper.m_MouseDownDelegate.Equals(handler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(motor_SinkHelper.m_dwCookie);
                                if (count > 1)
                                {
                                    break;
                                }
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                // After this point the provider holds no connection point until
                                // the next add of any event kind.
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i++;
                            if (i >= count)
                            {
                                break;
                            }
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
        /// MouseMove subscription works like the others; a failure in Init or Advise leaves earlier
        /// subscriptions untouched.
        /// </summary>
        public void add_MouseMove(__Motor_MouseMoveEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            __Motor_SinkHelper motor_SinkHelper = default(__Motor_SinkHelper);
            int dwCookie = default(int);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                motor_SinkHelper = new __Motor_SinkHelper();
                dwCookie = 0;
                // Each Advise registers another sink, so the connection point holds as many
                // MouseMove registrations as there are add calls.
                m_ConnectionPoint.Advise(motor_SinkHelper, out dwCookie);
                motor_SinkHelper.m_dwCookie = dwCookie;
                motor_SinkHelper.m_MouseMoveDelegate = handler;
                m_aEventSinkHelpers.Add(motor_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Does nothing when no MouseMove helper matches, including after all subscriptions are
        /// gone and the list is null.
        /// </summary>
        public void remove_MouseMove(__Motor_MouseMoveEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    int i = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __Motor_SinkHelper motor_SinkHelper = (__Motor_SinkHelper)m_aEventSinkHelpers[i];
                            if (motor_SinkHelper.m_MouseMoveDelegate != null && motor_SinkHelper.m_MouseMoveDelegate.Equals(handler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                // The helper's cookie, not the handler, identifies the
                                // registration being dropped.
                                m_ConnectionPoint.Unadvise(motor_SinkHelper.m_dwCookie);
                                // For example, with three helpers in the list, count is 3, so this
                                // break leaves the other two advised and the connection point
                                // kept.
                                if (count > 1)
                                {
                                    break;
                                }
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i++;
                            if (i >= count)
                            {
                                break;
                            }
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
        /// MouseUp subscription, the same locked sequence of lookup, Advise and record.
        /// </summary>
        public void add_MouseUp(__Motor_MouseUpEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            __Motor_SinkHelper motor_SinkHelper = default(__Motor_SinkHelper);
            int dwCookie = default(int);
            try
            {
                if (m_ConnectionPoint == null)
                {
                    Init();
                }
                motor_SinkHelper = new __Motor_SinkHelper();
                dwCookie = 0;
                m_ConnectionPoint.Advise(motor_SinkHelper, out dwCookie);
                motor_SinkHelper.m_dwCookie = dwCookie;
                // The handler is stored after Advise succeeds, so a helper in the list always has
                // its cookie set.
                motor_SinkHelper.m_MouseUpDelegate = handler;
                m_aEventSinkHelpers.Add(motor_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Removes the first MouseUp helper holding an equal delegate and releases the connection
        /// point when that helper was the only entry in the list.
        /// </summary>
        public void remove_MouseUp(__Motor_MouseUpEventHandler handler)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m_aEventSinkHelpers != null)
                {
                    int count = m_aEventSinkHelpers.Count;
                    int i = 0;
                    if (0 < count)
                    {
                        while (true)
                        {
                            __Motor_SinkHelper motor_SinkHelper = (__Motor_SinkHelper)m_aEventSinkHelpers[i];
                            if (motor_SinkHelper.m_MouseUpDelegate != null && motor_SinkHelper.m_MouseUpDelegate.Equals(handler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                // Unadvise is called while the connection point is still held,
                                // before the release just below.
                                m_ConnectionPoint.Unadvise(motor_SinkHelper.m_dwCookie);
                                if (count > 1)
                                {
                                    break;
                                }
                                if (Marshal.IsComObject(m_ConnectionPoint))
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                                break;
                            }
                            i++;
                            // When no entry matches, i reaches the count taken at the start and
                            // the method returns with nothing changed.
                            if (i >= count)
                            {
                                break;
                            }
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
        /// The cast throws InvalidCastException at construction when the object doesn't implement
        /// IConnectionPointContainer. No connection point is looked up yet; that waits for the
        /// first add.
        /// </summary>
        public __Motor_EventProvider(object pContainer)
        {
            m_ConnectionPointContainer = (IConnectionPointContainer)pContainer;
        }

        /// <summary>
        /// Runs the Finalize cleanup at once, then GC.SuppressFinalize stops the garbage collector
        /// from running this object's finalizer, so that cleanup is not done a second time at
        /// collection.
        /// </summary>
        public void Dispose()
        {
            Finalize();
            GC.SuppressFinalize(this);
        }
    }
}
