/*
 * Bridges the control's COM events to .NET delegates. The control fires events through the
 * dispatch interface _DIPIDControlEvents, and __PIDControl_SinkHelper implements that interface
 * and forwards each call to a delegate stored on it. __PIDControl_EventProvider wraps the
 * control's IConnectionPointContainer and looks up one connection point the first time any add_
 * method runs. For every handler added, it creates a separate sink, advises it and keeps it, with
 * its cookie, in a list. A remove_ call finds the first sink holding an equal delegate and
 * unadvises it by that cookie; when that leaves the list empty, it releases the connection point
 * so the next add_ starts over through Init, and all of this runs under a lock on the provider.
 */
#pragma warning disable 1591

namespace PID
{
    using System.Runtime.InteropServices;
    // The control's dispatch interface in this naming is the default interface _PIDControl.
    using _DIPIDControl = _PIDControl;
    
    
    /// <summary>
    /// These handler types follow the event interface's argument lists, with one difference:
    /// KeyDown, KeyPress and KeyUp take the key value by value here, while the interface methods
    /// pass it by reference.
    /// </summary>
    public delegate void _DIPIDControlEvents_ClickEventHandler();
    
    public delegate void _DIPIDControlEvents_DblClickEventHandler();
    
    public delegate void _DIPIDControlEvents_KeyDownEventHandler(short KeyCode, short Shift);
    
    public delegate void _DIPIDControlEvents_KeyPressEventHandler(short KeyAscii);
    
    public delegate void _DIPIDControlEvents_KeyUpEventHandler(short KeyCode, short Shift);
    
    /// <summary>
    /// The mouse handlers of this set take X and Y as int, which is how the event interface
    /// delivers them. The sink helper, by contrast, hands them on as floats.
    /// </summary>
    public delegate void _DIPIDControlEvents_MouseDownEventHandler(short Button, short Shift, int X, int Y);
    
    public delegate void _DIPIDControlEvents_MouseMoveEventHandler(short Button, short Shift, int X, int Y);
    
    public delegate void _DIPIDControlEvents_MouseUpEventHandler(short Button, short Shift, int X, int Y);
    
    /// <summary>
    /// Matches PIDSucess at DispId 1 argument for argument, with x first and then iChanel.
    /// </summary>
    public delegate void _DIPIDControlEvents_PIDSucessEventHandler(int x, int iChanel);
    
    /// <summary>
    /// Because the interface is IDispatch-only, every call from the control arrives through
    /// IDispatch::Invoke and is matched to a method by its DispId, not by its position. The DispId
    /// values must therefore stay exactly as declared, or events reach the wrong method or none at
    /// all.
    /// </summary>
    [ComImport()]
    [GuidAttribute("FA0B9947-8DE0-4CFB-B4F1-4A85D951359B")]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _DIPIDControlEvents
    {
        
        /// <summary>
        /// The control's own event, numbered 1. The sink forwards x and iChanel to the handler
        /// without change.
        /// </summary>
        [DispIdAttribute(1)]
        void PIDSucess(int x, int iChanel);
        
        /// <summary>
        /// DispIds -600 through -607 are the stock OLE event IDs for click, double click, key and
        /// mouse events. A host can therefore recognize these events by those numbers alone.
        /// </summary>
        [DispIdAttribute(-600)]
        void Click();
        
        [DispIdAttribute(-601)]
        void DblClick();
        
        /// <summary>
        /// KeyCode is by reference, so whatever value it holds when the call returns goes back to
        /// the control. Shift is passed by value.
        /// </summary>
        [DispIdAttribute(-602)]
        void KeyDown(ref short KeyCode, short Shift);
        
        /// <summary>
        /// KeyAscii also comes by reference, so a handler further down the chain can change the
        /// character the control receives.
        /// </summary>
        [DispIdAttribute(-603)]
        void KeyPress(ref short KeyAscii);
        
        [DispIdAttribute(-604)]
        void KeyUp(ref short KeyCode, short Shift);
        
        /// <summary>
        /// Button and Shift arrive as short and the position as int, all by value. Nothing a
        /// handler does to them reaches the control.
        /// </summary>
        [DispIdAttribute(-605)]
        void MouseDown(short Button, short Shift, int X, int Y);
        
        [DispIdAttribute(-606)]
        void MouseMove(short Button, short Shift, int X, int Y);
        
        [DispIdAttribute(-607)]
        void MouseUp(short Button, short Shift, int X, int Y);
    }
    
    /// <summary>
    /// Ties the _PIDControl members, through the alias, to PIDControlClass by CoClassAttribute. It
    /// adds no members of its own.
    /// </summary>
    [TypeLibTypeAttribute(TypeLibTypeFlags.FPreDeclId)]
    [CoClassAttribute(typeof(PIDControlClass))]
    [GuidAttribute("B72F530D-C917-4F3C-9B97-A1A757D1A909")]
    [ComVisibleAttribute(false)]
    public interface IPIDControl : _DIPIDControl
    {
    }

    /// <summary>
    /// Handlers of these types are stored in the sink helper. Their argument lists must stay in the
    /// same order as the event interface methods they are called from. The other handler types,
    /// which pass the key and mouse arguments by reference, are declared beside __PIDControl.
    /// </summary>
    [ComVisibleAttribute(false)]
    public delegate void __PIDControl_PIDSucessEventHandler(int x, int iChanel);

    /// <summary>
    /// Contract that the event provider fulfils, with one add_ and one remove_ method per event,
    /// each taking the matching handler type. Every add_ registers a new sink, so adding the same
    /// handler twice makes it run twice per event until it has been removed twice.
    /// </summary>
    [ComVisibleAttribute(false)]
    public interface __PIDControl_Event
    {
        
        // Event support for class PIDControl

        void add_PIDSucess(__PIDControl_PIDSucessEventHandler handler);
        [ComVisible(false)]
        void remove_PIDSucess(__PIDControl_PIDSucessEventHandler handler);

        void add_Click(__PIDControl_ClickEventHandler handler);
        [ComVisible(false)]
        void remove_Click(__PIDControl_ClickEventHandler handler);

        void add_DblClick(__PIDControl_DblClickEventHandler handler);
        [ComVisible(false)]
        void remove_DblClick(__PIDControl_DblClickEventHandler handler);

        void add_KeyDown(__PIDControl_KeyDownEventHandler handler);
        [ComVisible(false)]
        void remove_KeyDown(__PIDControl_KeyDownEventHandler handler);

        void add_KeyPress(__PIDControl_KeyPressEventHandler handler);
        [ComVisible(false)]
        void remove_KeyPress(__PIDControl_KeyPressEventHandler handler);

        void add_KeyUp(__PIDControl_KeyUpEventHandler handler);
        [ComVisible(false)]
        void remove_KeyUp(__PIDControl_KeyUpEventHandler handler);

        void add_MouseDown(__PIDControl_MouseDownEventHandler handler);
        [ComVisible(false)]
        void remove_MouseDown(__PIDControl_MouseDownEventHandler handler);

        void add_MouseMove(__PIDControl_MouseMoveEventHandler handler);
        [ComVisible(false)]
        void remove_MouseMove(__PIDControl_MouseMoveEventHandler handler);

        void add_MouseUp(__PIDControl_MouseUpEventHandler handler);
        [ComVisible(false)]
        void remove_MouseUp(__PIDControl_MouseUpEventHandler handler);
    }

    //===================================================================
    // ComSourceInterface sink helper for PIDControl
    //===================================================================

    [ComVisible(false)]
    public sealed partial class __PIDControl_SinkHelper : _DIPIDControlEvents
    {
        // sums up all event callbacks
        #region _DIPIDControlEvents Members

        public void PIDSucess(int x, int iChanel)
        {
        	// Advise runs before the add_ method stores the delegate, so an event can reach a
        	// fresh sink while this field is still null; the check skips such a call instead of
        	// throwing. Each add_ method sets only one delegate field per sink, so a sink forwards
        	// only the event it was made for.
        	if (m_PIDSucessDelegate != null)
        		m_PIDSucessDelegate(x, iChanel);
        }

        // Click, DblClick and KeyPress take the same arguments here as in __PIDControl; the other
        // part of this class implements them for both interfaces.

        /// <summary>
        /// The component passes KeyCode by reference, and the handler receives it by reference, so
        /// a key code the handler changes is the one the component sees.
        /// </summary>
        public void KeyDown(ref short KeyCode, short Shift)
        {
        	// Shift is a by-value parameter that is handed on by reference. A change the handler
        	// makes to Shift stays in this parameter and never reaches the control, while KeyCode,
        	// which is by reference at both ends, does.
        	if (m_KeyDownDelegate != null)
        		m_KeyDownDelegate(ref KeyCode, ref Shift);
        }

        /// <summary>
        /// As with KeyDown, a key code the handler changes goes back to the component.
        /// </summary>
        public void KeyUp(ref short KeyCode, short Shift)
        {
        	// Shift follows the same rule as in KeyDown: the handler may change it, but the change
        	// stays in this method.
        	if (m_KeyUpDelegate != null)
        		m_KeyUpDelegate(ref KeyCode, ref Shift);
        }

        /// <summary>
        /// X and Y arrive here as whole numbers and reach the handler as the floats it takes.
        /// </summary>
        public void MouseDown(short Button, short Shift, int X, int Y)
        {
        	// The int to float conversion is exact up to 16777216 in magnitude and rounds beyond
        	// that; X = 16777217, for example, reaches the handler as 16777216f. The handler gets
        	// fX, fY, Button and Shift by reference, but all of them are locals here, so changes
        	// to them never go back to the control.
        	float fX = X, fY = Y;
        	if (m_MouseDownDelegate != null)
        		m_MouseDownDelegate(ref Button, ref Shift, ref fX, ref fY);
        }

        /// <summary>
        /// Converts and forwards exactly as MouseDown does, including the local copies that keep
        /// handler changes from returning to the control.
        /// </summary>
        public void MouseMove(short Button, short Shift, int X, int Y)
        {
        	float fX = X, fY = Y;
        	if (m_MouseMoveDelegate != null)
        		m_MouseMoveDelegate(ref Button, ref Shift, ref fX, ref fY);
        }

        /// <summary>
        /// Same conversion and forwarding as MouseDown; the float copies of X and Y are made even
        /// when no handler is set.
        /// </summary>
        public void MouseUp(short Button, short Shift, int X, int Y)
        {
        	float fX = X, fY = Y;
        	if (m_MouseUpDelegate != null)
        		m_MouseUpDelegate(ref Button, ref Shift, ref fX, ref fY);
        }
        #endregion
    }

    //===================================================================
    // ConnectionPoint Container for PIDControl
    //===================================================================

    [ComVisible(false)]
    internal sealed partial class __PIDControl_EventProvider : __PIDControl_Event, System.IDisposable
    {
        // IConnectionPointContainer object
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

        // ArrayList of SinkHelper objects
        private System.Collections.ArrayList m_aEventSinkHelpers;

        // Single ConnectionPoint object
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;


        // Internal methods to add and remove delegates from the ArrayList
        private void Init()
        {
            // Find the ConnectionPoint
            System.Runtime.InteropServices.ComTypes.IConnectionPoint point = null;
            // This is the interface ID passed to FindConnectionPoint, built from a fixed 16-byte
            // array. The Guid(byte[]) constructor reads those bytes in a set order, so they must
            // stay exactly as written.
            System.Guid eventSrcGuid =  
                new System.Guid(new byte[] { 0x0F, 0x97,
                    0x45, 0xD5, 0xDC, 0x43,
                    0x83, 0x4D, 0xA6, 0x10,
                    0x87, 0x87, 0x4D, 0x5A,
                    0xBC, 0xC8 } );
            // On success, point is the connection point on which every sink is advised. The add_
            // methods test m_ConnectionPoint, not the list, to decide whether Init has to run.
            m_ConnectionPointContainer.FindConnectionPoint(ref eventSrcGuid, out point);
            m_ConnectionPoint = point;

            // Init creates a new, empty list each time it runs. After the last remove both fields
            // are null, so the next add_ rebuilds them together.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        //===================================================================
        // Event Wiring Methods for delegates and event sink helper
        //===================================================================
        #region Event Wiring Methods

        // PIDSucess

        public void add_PIDSucess(__PIDControl_PIDSucessEventHandler handler)
        {
            // Locks on the provider itself, so concurrent add_ and remove_ calls cannot interleave
            // Init, Advise and changes to the list.
            lock (this)
            {
                // Lazy setup: the container is asked for a connection point only when the first
                // handler of any event is added, or the first one after everything was removed.
                if (null == m_ConnectionPoint)
                    Init();

                // Create an eventSinkHelper
                __PIDControl_SinkHelper eventSinkHelper = new __PIDControl_SinkHelper();
                int dwCookie = 0;
                // Advise registers the new sink with the control and returns a cookie for this one
                // connection. Giving each handler its own sink and cookie is what lets a remove_
                // method disconnect exactly one handler.
                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
                // The cookie is stored on the sink because remove_ has only the sink in hand when
                // it calls Unadvise.
                eventSinkHelper.m_dwCookie = dwCookie;

                // Save a delegate reference in the event sink helper
                eventSinkHelper.m_PIDSucessDelegate = handler;
                // The list holds the sinks in the order they were added, and the remove_ methods
                // search it in that order.
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }

        [System.Runtime.InteropServices.ComVisible(false)]
        public void remove_PIDSucess(__PIDControl_PIDSucessEventHandler handler)
        {
            // Uses the same lock as the add_ methods, so a removal never sees a list that is half
            // built or a connection point that was nulled in the middle of the loop.
            lock (this)
            {
                // The list is null when nothing has been added yet or every sink has been removed;
                // in that case the call does nothing.
                if (m_aEventSinkHelpers != null)
                {
                    // nCount is read before anything is removed, so nCount == 1 below means the
                    // list has just become empty. The loop stops at the first match, so with
                    // duplicates only the earliest sink goes. For example, with sinks [A: h1, B:
                    // h2, C: h1], removing h1 drops A and leaves [B, C], and the connection point
                    // is kept because nCount was 3.
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        __PIDControl_SinkHelper eventSinkHelper =
                            (__PIDControl_SinkHelper)m_aEventSinkHelpers[i];
                        // Delegate.Equals compares the target and the method, so a new delegate
                        // built from the same method on the same object matches. Sinks made for
                        // other events have this field null and are skipped.
                        if (null != eventSinkHelper.m_PIDSucessDelegate &&
                            true == eventSinkHelper.m_PIDSucessDelegate.Equals(handler))
                        {
                            // The sink leaves the list before Unadvise is called. The break that
                            // follows keeps the index from running past the now shorter list.
                            m_aEventSinkHelpers.RemoveAt(i);
                            // Unadvising by this sink's cookie disconnects only this sink; every
                            // other sink on the same connection point keeps receiving events.
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            // Example: with one sink left, nCount is 1, the list is now empty, and
                            // the teardown below runs.
                            if (nCount == 1)
                            {
                                // The connection point is released only once no sinks are left.
                                // While any handler is still added, it stays held for their
                                // Unadvise calls. A control written in managed code hands out a
                                // managed connection point, which has no COM reference to release.
                                if (System.Runtime.InteropServices.Marshal.IsComObject(m_ConnectionPoint))
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                // Nulling both fields makes the next add_ call run Init again,
                                // which gives a fresh connection point and a fresh list.
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // Click

        public void add_Click(__PIDControl_ClickEventHandler handler)
        {
            // Click wiring follows add_PIDSucess step for step. Only the delegate field set on the
            // new sink differs.
            lock (this)
            {
                // Shares the connection point with all other events: a PIDSucess handler added
                // earlier means no Init runs here.
                if (null == m_ConnectionPoint)
                    Init();

                // Create an eventSinkHelper
                __PIDControl_SinkHelper eventSinkHelper = new __PIDControl_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
                eventSinkHelper.m_dwCookie = dwCookie;

                // Save a delegate reference in the event sink helper
                eventSinkHelper.m_ClickDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }

        [System.Runtime.InteropServices.ComVisible(false)]
        public void remove_Click(__PIDControl_ClickEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        __PIDControl_SinkHelper eventSinkHelper =
                            (__PIDControl_SinkHelper)m_aEventSinkHelpers[i];
                        // Only sinks whose m_ClickDelegate is set can match. A handler added for
                        // another event with the same method is not removed here.
                        if (null != eventSinkHelper.m_ClickDelegate &&
                            true == eventSinkHelper.m_ClickDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            // The count covers sinks of every event, so removing the last Click
                            // handler releases the connection point only if no other handler of
                            // any kind remains.
                            if (nCount == 1)
                            {
                                if (System.Runtime.InteropServices.Marshal.IsComObject(m_ConnectionPoint))
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // DblClick

        public void add_DblClick(__PIDControl_DblClickEventHandler handler)
        {
            lock (this)
            {
                // Same steps as the other add_ methods, storing the handler in m_DblClickDelegate
                // after Advise.
                if (null == m_ConnectionPoint)
                    Init();

                // Create an eventSinkHelper
                __PIDControl_SinkHelper eventSinkHelper = new __PIDControl_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
                eventSinkHelper.m_dwCookie = dwCookie;

                // Save a delegate reference in the event sink helper
                eventSinkHelper.m_DblClickDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }

        [System.Runtime.InteropServices.ComVisible(false)]
        public void remove_DblClick(__PIDControl_DblClickEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        __PIDControl_SinkHelper eventSinkHelper =
                            (__PIDControl_SinkHelper)m_aEventSinkHelpers[i];
                        // A handler that was never added, or was already removed, finds no match;
                        // the loop ends and nothing changes.
                        if (null != eventSinkHelper.m_DblClickDelegate &&
                            true == eventSinkHelper.m_DblClickDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            if (nCount == 1)
                            {
                                if (System.Runtime.InteropServices.Marshal.IsComObject(m_ConnectionPoint))
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // KeyDown

        public void add_KeyDown(__PIDControl_KeyDownEventHandler handler)
        {
            lock (this)
            {
                // KeyDown sinks are wired like the others. Their handler receives KeyCode by
                // reference through the sink, so it can change the key code the control sees.
                if (null == m_ConnectionPoint)
                    Init();

                // Create an eventSinkHelper
                __PIDControl_SinkHelper eventSinkHelper = new __PIDControl_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
                eventSinkHelper.m_dwCookie = dwCookie;

                // Save a delegate reference in the event sink helper
                eventSinkHelper.m_KeyDownDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }

        [System.Runtime.InteropServices.ComVisible(false)]
        public void remove_KeyDown(__PIDControl_KeyDownEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        __PIDControl_SinkHelper eventSinkHelper =
                            (__PIDControl_SinkHelper)m_aEventSinkHelpers[i];
                        // Matches by Delegate.Equals on m_KeyDownDelegate only, taking the first
                        // matching sink in the order sinks were added.
                        if (null != eventSinkHelper.m_KeyDownDelegate &&
                            true == eventSinkHelper.m_KeyDownDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            // True only when this KeyDown sink was the last sink of any kind in
                            // the list.
                            if (nCount == 1)
                            {
                                if (System.Runtime.InteropServices.Marshal.IsComObject(m_ConnectionPoint))
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // KeyPress

        public void add_KeyPress(__PIDControl_KeyPressEventHandler handler)
        {
            lock (this)
            {
                // Wired like the other events, with the handler stored in m_KeyPressDelegate.
                if (null == m_ConnectionPoint)
                    Init();

                // Create an eventSinkHelper
                __PIDControl_SinkHelper eventSinkHelper = new __PIDControl_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
                eventSinkHelper.m_dwCookie = dwCookie;

                // Save a delegate reference in the event sink helper
                eventSinkHelper.m_KeyPressDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }

        [System.Runtime.InteropServices.ComVisible(false)]
        public void remove_KeyPress(__PIDControl_KeyPressEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        __PIDControl_SinkHelper eventSinkHelper =
                            (__PIDControl_SinkHelper)m_aEventSinkHelpers[i];
                        // If the same KeyPress handler was added twice, one call removes only the
                        // first of its two sinks, and the handler keeps firing once per event.
                        if (null != eventSinkHelper.m_KeyPressDelegate &&
                            true == eventSinkHelper.m_KeyPressDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            if (nCount == 1)
                            {
                                if (System.Runtime.InteropServices.Marshal.IsComObject(m_ConnectionPoint))
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // KeyUp

        public void add_KeyUp(__PIDControl_KeyUpEventHandler handler)
        {
            lock (this)
            {
                // Same setup as add_KeyDown, storing the handler in m_KeyUpDelegate.
                if (null == m_ConnectionPoint)
                    Init();

                // Create an eventSinkHelper
                __PIDControl_SinkHelper eventSinkHelper = new __PIDControl_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
                eventSinkHelper.m_dwCookie = dwCookie;

                // Save a delegate reference in the event sink helper
                eventSinkHelper.m_KeyUpDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }

        [System.Runtime.InteropServices.ComVisible(false)]
        public void remove_KeyUp(__PIDControl_KeyUpEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        __PIDControl_SinkHelper eventSinkHelper =
                            (__PIDControl_SinkHelper)m_aEventSinkHelpers[i];
                        // Matching uses the delegate on each sink, not the cookie. The cookie is
                        // used only for the Unadvise that follows.
                        if (null != eventSinkHelper.m_KeyUpDelegate &&
                            true == eventSinkHelper.m_KeyUpDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            if (nCount == 1)
                            {
                                if (System.Runtime.InteropServices.Marshal.IsComObject(m_ConnectionPoint))
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // MouseDown

        public void add_MouseDown(__PIDControl_MouseDownEventHandler handler)
        {
            lock (this)
            {
                // Wired like the other events. The sink's MouseDown converts X and Y to float
                // before it calls this handler.
                if (null == m_ConnectionPoint)
                    Init();

                // Create an eventSinkHelper
                __PIDControl_SinkHelper eventSinkHelper = new __PIDControl_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
                eventSinkHelper.m_dwCookie = dwCookie;

                // Save a delegate reference in the event sink helper
                eventSinkHelper.m_MouseDownDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }

        [System.Runtime.InteropServices.ComVisible(false)]
        public void remove_MouseDown(__PIDControl_MouseDownEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        __PIDControl_SinkHelper eventSinkHelper =
                            (__PIDControl_SinkHelper)m_aEventSinkHelpers[i];
                        // Only sinks whose m_MouseDownDelegate is set can match; MouseMove and
                        // MouseUp handlers are kept in separate fields and are unaffected.
                        if (null != eventSinkHelper.m_MouseDownDelegate &&
                            true == eventSinkHelper.m_MouseDownDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            if (nCount == 1)
                            {
                                if (System.Runtime.InteropServices.Marshal.IsComObject(m_ConnectionPoint))
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // MouseMove

        public void add_MouseMove(__PIDControl_MouseMoveEventHandler handler)
        {
            lock (this)
            {
                // Same setup as the other add_ methods. Each MouseMove handler gets its own sink
                // and cookie on the shared connection point.
                if (null == m_ConnectionPoint)
                    Init();

                // Create an eventSinkHelper
                __PIDControl_SinkHelper eventSinkHelper = new __PIDControl_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
                eventSinkHelper.m_dwCookie = dwCookie;

                // Save a delegate reference in the event sink helper
                eventSinkHelper.m_MouseMoveDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }

        [System.Runtime.InteropServices.ComVisible(false)]
        public void remove_MouseMove(__PIDControl_MouseMoveEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        __PIDControl_SinkHelper eventSinkHelper =
                            (__PIDControl_SinkHelper)m_aEventSinkHelpers[i];
                        // Compared by Delegate.Equals, so the same method on a different target
                        // object does not match.
                        if (null != eventSinkHelper.m_MouseMoveDelegate &&
                            true == eventSinkHelper.m_MouseMoveDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            if (nCount == 1)
                            {
                                if (System.Runtime.InteropServices.Marshal.IsComObject(m_ConnectionPoint))
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }

        // MouseUp

        public void add_MouseUp(__PIDControl_MouseUpEventHandler handler)
        {
            lock (this)
            {
                // Same setup as the other add_ methods, with the handler stored in
                // m_MouseUpDelegate.
                if (null == m_ConnectionPoint)
                    Init();

                // Create an eventSinkHelper
                __PIDControl_SinkHelper eventSinkHelper = new __PIDControl_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise(eventSinkHelper, out dwCookie);
                eventSinkHelper.m_dwCookie = dwCookie;

                // Save a delegate reference in the event sink helper
                eventSinkHelper.m_MouseUpDelegate = handler;
                m_aEventSinkHelpers.Add(eventSinkHelper);
            }
        }

        [System.Runtime.InteropServices.ComVisible(false)]
        public void remove_MouseUp(__PIDControl_MouseUpEventHandler handler)
        {
            lock (this)
            {
                if (m_aEventSinkHelpers != null)
                {
                    int nCount = m_aEventSinkHelpers.Count;
                    for (int i = 0; i < nCount; i++)
                    {
                        __PIDControl_SinkHelper eventSinkHelper =
                            (__PIDControl_SinkHelper)m_aEventSinkHelpers[i];
                        // The search stops at the first equal delegate, so the removal order for
                        // duplicates follows the order in which they were added.
                        if (null != eventSinkHelper.m_MouseUpDelegate &&
                            true == eventSinkHelper.m_MouseUpDelegate.Equals(handler))
                        {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            // Example: the list holds only this MouseUp sink, so nCount is 1 and
                            // the connection point is released after Unadvise.
                            if (nCount == 1)
                            {
                                if (System.Runtime.InteropServices.Marshal.IsComObject(m_ConnectionPoint))
                                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                                // With both fields null again, a later add_ of any event goes
                                // through Init once more.
                                m_ConnectionPoint = null;
                                m_aEventSinkHelpers = null;
                            }
                            break;
                        }
                    }
                }
            }
        }
        #endregion

        //===================================================================

        // Constructor to wrap an object to expose source events
        public __PIDControl_EventProvider(object pObject)
        {
            // The cast is the only setup here; no connection point is looked up until the first
            // add_ call. An object that does not implement IConnectionPointContainer makes this
            // cast throw InvalidCastException.
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)pObject;
        }

        // IDispose pattern
        public void Dispose()
        {
            // Looks up a non-public instance method named Finalize on the object's runtime type by
            // reflection and invokes it directly, so that finalization work runs when Dispose is
            // called.
            this.GetType().GetMethod("Finalize",
                System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic)
                .Invoke(this, null);
            // Called after the Finalize call so that the garbage collector does not finalize this
            // object a second time.
            System.GC.SuppressFinalize(this);
        }
    }
}
