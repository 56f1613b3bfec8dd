/*
 * Gives .NET code a COM control's default interface and its nine outgoing events, with each event
 * reached through a pair of add and remove methods that take a delegate. Adding a handler goes to
 * the event provider. On first use, the provider asks the control's connection point container for
 * the point that serves the dispatch event interface. It then advises a new sink helper that
 * carries just that handler. When the control raises an event, it calls the same method on every
 * advised sink, and each sink passes the arguments by reference to its delegate, if it has one.
 * The connection point and the sink list are shared by all nine events, and the provider changes
 * them only while holding a lock on itself.
 */
#pragma warning disable 1591

[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Interop.Tests")]

namespace VoltageSixStep {
    using System;
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    
    
    /// <summary>
    ///__VoltSxStControl_SinkHelper Class
    ///</summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class __VoltSxStControl_SinkHelper : __VoltSxStControl {
        
        /// <summary>
        ///VTSucess Delegate
        ///</summary>
        public __VoltSxStControl_VTSucessEventHandler m_VTSucessDelegate;
        
        /// <summary>
        ///Click Delegate
        ///</summary>
        public __VoltSxStControl_ClickEventHandler m_ClickDelegate;
        
        /// <summary>
        ///DblClick Delegate
        ///</summary>
        public __VoltSxStControl_DblClickEventHandler m_DblClickDelegate;
        
        /// <summary>
        ///KeyDown Delegate
        ///</summary>
        public __VoltSxStControl_KeyDownEventHandler m_KeyDownDelegate;
        
        /// <summary>
        ///KeyPress Delegate
        ///</summary>
        public __VoltSxStControl_KeyPressEventHandler m_KeyPressDelegate;
        
        /// <summary>
        ///KeyUp Delegate
        ///</summary>
        public __VoltSxStControl_KeyUpEventHandler m_KeyUpDelegate;
        
        /// <summary>
        ///MouseDown Delegate
        ///</summary>
        public __VoltSxStControl_MouseDownEventHandler m_MouseDownDelegate;
        
        /// <summary>
        ///MouseMove Delegate
        ///</summary>
        public __VoltSxStControl_MouseMoveEventHandler m_MouseMoveDelegate;
        
        /// <summary>
        ///MouseUp Delegate
        ///</summary>
        public __VoltSxStControl_MouseUpEventHandler m_MouseUpDelegate;
        
        /// <summary>
        ///Cookie DWORD
        ///</summary>
        public int m_dwCookie;
        
        /// <summary>
        ///VTSucess Function
        ///</summary>
        public void VTSucess() {
            // The delegate stays null until the provider's Add sets it, and Add does that only
            // after Advise. An event raised in that gap is skipped here instead of throwing a
            // NullReferenceException.
            if ((this.m_VTSucessDelegate != null)) {
                this.m_VTSucessDelegate();
            }
        }
        
        /// <summary>
        ///Click Function
        ///</summary>
        public void Click() {
            // Every advised sink receives every event, but Add sets just one delegate per sink. A
            // sink made for KeyDown therefore arrives here with this field null and does nothing.
            // With two Click handlers added there are two sinks, and each runs its own handler
            // once.
            if ((this.m_ClickDelegate != null)) {
                this.m_ClickDelegate();
            }
        }
        
        /// <summary>
        ///DblClick Function
        ///</summary>
        public void DblClick() {
            // No arguments pass through. A DblClick reaches only handlers attached through
            // add_DblClick.
            if ((this.m_DblClickDelegate != null)) {
                this.m_DblClickDelegate();
            }
        }
        
        /// <summary>
        ///KeyDown Function
        ///</summary>
        public void KeyDown(ref short KeyCode, ref short Shift) {
            // KeyCode and Shift go to the handler by reference, and the event interface marks them
            // In and Out. If the handler sets KeyCode to 0, the control reads 0 when the call
            // returns.
            if ((this.m_KeyDownDelegate != null)) {
                this.m_KeyDownDelegate(ref KeyCode, ref Shift);
            }
        }
        
        /// <summary>
        ///KeyPress Function
        ///</summary>
        public void KeyPress(ref short KeyAscii) {
            // KeyAscii goes to the handler by reference. With no handler, the control gets back
            // the value it sent.
            if ((this.m_KeyPressDelegate != null)) {
                this.m_KeyPressDelegate(ref KeyAscii);
            }
        }
        
        /// <summary>
        ///KeyUp Function
        ///</summary>
        public void KeyUp(ref short KeyCode, ref short Shift) {
            // Same as KeyDown: both values pass through the handler by reference and can be
            // changed on the way back.
            if ((this.m_KeyUpDelegate != null)) {
                this.m_KeyUpDelegate(ref KeyCode, ref Shift);
            }
        }
        
        /// <summary>
        ///MouseDown Function
        ///</summary>
        public void MouseDown(ref short Button, ref short Shift, ref float x, ref float y) {
            // Button and Shift are shorts and x and y are floats, all passed by reference. The
            // handler sees the control's values and may overwrite any of them before returning.
            if ((this.m_MouseDownDelegate != null)) {
                this.m_MouseDownDelegate(ref Button, ref Shift, ref x, ref y);
            }
        }
        
        /// <summary>
        ///MouseMove Function
        ///</summary>
        public void MouseMove(ref short Button, ref short Shift, ref float x, ref float y) {
            // This can run for every movement the control reports. With no MouseMove handler on
            // this sink, it costs one null check.
            if ((this.m_MouseMoveDelegate != null)) {
                this.m_MouseMoveDelegate(ref Button, ref Shift, ref x, ref y);
            }
        }
        
        /// <summary>
        ///MouseUp Function
        ///</summary>
        public void MouseUp(ref short Button, ref short Shift, ref float x, ref float y) {
            // Arguments pass the same way as in MouseDown.
            if ((this.m_MouseUpDelegate != null)) {
                this.m_MouseUpDelegate(ref Button, ref Shift, ref x, ref y);
            }
        }
        
        /// <summary>
        ///Constructor for __VoltSxStControl_SinkHelper
        ///</summary>
        internal __VoltSxStControl_SinkHelper() {
            // The cookie is 0 until Advise writes the real value into this field through its out
            // parameter. Unadvise later needs that value to detach this sink.
            this.m_dwCookie = 0;
            // Every delegate starts null, so the provider's setDelegate leaves exactly one of them
            // set. Remove relies on this, because its per-event getter returns null for sinks that
            // belong to other events.
            this.m_VTSucessDelegate = null;
            this.m_ClickDelegate = null;
            this.m_DblClickDelegate = null;
            this.m_KeyDownDelegate = null;
            this.m_KeyPressDelegate = null;
            this.m_KeyUpDelegate = null;
            this.m_MouseDownDelegate = null;
            this.m_MouseMoveDelegate = null;
            this.m_MouseUpDelegate = null;
        }
    }
    
    /// <summary>
    ///__VoltSxStControl_Event Interface: the control's events as add and remove pairs
    ///</summary>
    [ComVisible(false)]
    public interface __VoltSxStControl_Event {
        
        /// <summary>
        /// Each event has an add and a remove that take the same delegate type. To detach a
        /// handler, remove must get a delegate equal to the one given to add, for example another
        /// delegate built from the same target object and method.
        /// </summary>
        void add_VTSucess(__VoltSxStControl_VTSucessEventHandler handler);
        void remove_VTSucess(__VoltSxStControl_VTSucessEventHandler handler);
        void add_Click(__VoltSxStControl_ClickEventHandler handler);
        void remove_Click(__VoltSxStControl_ClickEventHandler handler);
        void add_DblClick(__VoltSxStControl_DblClickEventHandler handler);
        void remove_DblClick(__VoltSxStControl_DblClickEventHandler handler);
        void add_KeyDown(__VoltSxStControl_KeyDownEventHandler handler);
        void remove_KeyDown(__VoltSxStControl_KeyDownEventHandler handler);
        void add_KeyPress(__VoltSxStControl_KeyPressEventHandler handler);
        void remove_KeyPress(__VoltSxStControl_KeyPressEventHandler handler);
        void add_KeyUp(__VoltSxStControl_KeyUpEventHandler handler);
        void remove_KeyUp(__VoltSxStControl_KeyUpEventHandler handler);
        void add_MouseDown(__VoltSxStControl_MouseDownEventHandler handler);
        void remove_MouseDown(__VoltSxStControl_MouseDownEventHandler handler);
        void add_MouseMove(__VoltSxStControl_MouseMoveEventHandler handler);
        void remove_MouseMove(__VoltSxStControl_MouseMoveEventHandler handler);
        void add_MouseUp(__VoltSxStControl_MouseUpEventHandler handler);
        void remove_MouseUp(__VoltSxStControl_MouseUpEventHandler handler);
    }
    
    /// <summary>
    /// Joins handlers to the control's __VoltSxStControl connection point. Each add advises a sink
    /// helper of its own that holds the handler; each remove unadvises the first sink holding an
    /// equal handler of that event, and the last remove lets the connection point go, so the next
    /// add looks it up again.
    ///</summary>
    [ComVisible(false)]
    internal sealed class __VoltSxStControl_EventProvider : __VoltSxStControl_Event {
        
        /// <summary>
        /// Set once in the constructor and used only in Add, to look up the connection point.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        
        /// <summary>
        /// Holds the live sinks of all nine events in the order they were added. It is null before
        /// the first add and again after the last remove.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        
        /// <summary>
        /// Null exactly when the sink list is null. Add sets both fields together, and Remove
        /// clears both together.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// The cast asks the control for IConnectionPointContainer and throws InvalidCastException
        /// if the control doesn't have it. A null argument passes the cast and fails only at the
        /// first Add.
        /// </summary>
        public __VoltSxStControl_EventProvider(object pContainer) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(pContainer));
        }
        
        /// <summary>
        /// setDelegate stores the caller's handler in one field of the new sink. Add and Remove
        /// both run under the same lock, so the lazy lookup and changes to the list never
        /// interleave.
        /// </summary>
        private void Add(Action<__VoltSxStControl_SinkHelper> setDelegate) {
            lock (this) {
                // The connection point is fetched on the first add, and again on the first add
                // after the last remove.
                if ((this.m_ConnectionPoint == null)) {
                    // The GUID comes from the Guid attribute on the event interface.
                    // FindConnectionPoint takes it by reference.
                    Guid riid = typeof(__VoltSxStControl).GUID;
                    this.m_ConnectionPointContainer.FindConnectionPoint(ref riid, out this.m_ConnectionPoint);
                    // A new, empty list starts with each connection point, so cookies from an
                    // earlier connection point are never unadvised on a later one.
                    this.m_aEventSinkHelpers = new System.Collections.ArrayList();
                }
                // There is one sink per handler, not one per event. Adding the same handler twice
                // advises two sinks, and that handler then runs twice for each event.
                __VoltSxStControl_SinkHelper sinkHelper = new __VoltSxStControl_SinkHelper();
                // Advise hands the sink to the control and writes the connection's cookie into the
                // sink. If Advise throws, the handler is never set and the sink is never stored.
                this.m_ConnectionPoint.Advise(sinkHelper, out sinkHelper.m_dwCookie);
                // Set after Advise. Events that arrive before this line meet a sink with no
                // delegate and are dropped by its null checks.
                setDelegate(sinkHelper);
                // Stored so that Remove can find the sink and use its cookie.
                this.m_aEventSinkHelpers.Add(sinkHelper);
            }
        }
        
        /// <summary>
        /// getDelegate reads this event's field from a sink. Only the first matching sink is
        /// detached. With no match, or with a null handler, nothing changes.
        /// </summary>
        private void Remove(Func<__VoltSxStControl_SinkHelper, Delegate> getDelegate, Delegate handler) {
            lock (this) {
                // There has been no add since the provider was created or since the last teardown,
                // so there is nothing to detach and the connection point is null as well.
                if ((this.m_aEventSinkHelpers == null)) {
                    return;
                }
                // Example: add_Click(h), then add_KeyDown(k), then add_Click(h) gives [S0, S1,
                // S2]. remove_Click(h) skips nothing, matches S0, unadvises it and leaves [S1,
                // S2], so h still runs once per Click.
                for (int i = 0; (i < this.m_aEventSinkHelpers.Count); i++) {
                    __VoltSxStControl_SinkHelper sinkHelper = ((__VoltSxStControl_SinkHelper)(this.m_aEventSinkHelpers[i]));
                    // Sinks made for other events return null here and are passed over.
                    Delegate sinkDelegate = getDelegate(sinkHelper);
                    // Delegate.Equals compares targets and methods rather than references. A newly
                    // built delegate to the same method on the same object therefore matches the
                    // stored one.
                    if (((sinkDelegate != null) && sinkDelegate.Equals(handler))) {
                        // The entry leaves the list before Unadvise is called. The loop index is
                        // not adjusted because the method returns right after.
                        this.m_aEventSinkHelpers.RemoveAt(i);
                        // The cookie from Advise picks out this sink's connection, and after this
                        // call the control stops calling the sink.
                        this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                        // No sinks remain for any event, so the connection point is let go rather
                        // than held while nothing listens.
                        if ((this.m_aEventSinkHelpers.Count == 0)) {
                            // A control written in managed code hands out a managed connection
                            // point, which has no COM reference to release.
                            if (Marshal.IsComObject(this.m_ConnectionPoint)) {
                                // Releases the runtime callable wrapper's reference to the COM
                                // connection point.
                                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                            }
                            // Both fields are cleared together. The next Add then looks up the
                            // connection point again, and the null check at the top of Remove
                            // returns early until it does.
                            this.m_ConnectionPoint = null;
                            this.m_aEventSinkHelpers = null;
                        }
                        // Only one sink is detached per call, so a handler that was added twice
                        // takes two removes.
                        return;
                    }
                }
            }
        }
        
        /// <summary>
        /// The lambda captures handler and writes it into the new sink's VTSucess field. Each add_
        /// method has this shape, each with its own field.
        /// </summary>
        public void add_VTSucess(__VoltSxStControl_VTSucessEventHandler handler) {
            this.Add(sinkHelper => sinkHelper.m_VTSucessDelegate = handler);
        }
        
        /// <summary>
        /// The getter returns the sink's VTSucess field as a Delegate so that Remove can compare it
        /// with handler.
        /// </summary>
        public void remove_VTSucess(__VoltSxStControl_VTSucessEventHandler handler) {
            this.Remove(sinkHelper => sinkHelper.m_VTSucessDelegate, handler);
        }
        
        /// <summary>
        /// Click handlers take no arguments, so the sink calls them without passing anything on.
        /// </summary>
        public void add_Click(__VoltSxStControl_ClickEventHandler handler) {
            this.Add(sinkHelper => sinkHelper.m_ClickDelegate = handler);
        }
        
        public void remove_Click(__VoltSxStControl_ClickEventHandler handler) {
            this.Remove(sinkHelper => sinkHelper.m_ClickDelegate, handler);
        }
        
        public void add_DblClick(__VoltSxStControl_DblClickEventHandler handler) {
            this.Add(sinkHelper => sinkHelper.m_DblClickDelegate = handler);
        }
        
        public void remove_DblClick(__VoltSxStControl_DblClickEventHandler handler) {
            this.Remove(sinkHelper => sinkHelper.m_DblClickDelegate, handler);
        }
        
        /// <summary>
        /// KeyDown handlers get their arguments by reference through the sink, so they can change
        /// KeyCode and Shift.
        /// </summary>
        public void add_KeyDown(__VoltSxStControl_KeyDownEventHandler handler) {
            this.Add(sinkHelper => sinkHelper.m_KeyDownDelegate = handler);
        }
        
        public void remove_KeyDown(__VoltSxStControl_KeyDownEventHandler handler) {
            this.Remove(sinkHelper => sinkHelper.m_KeyDownDelegate, handler);
        }
        
        public void add_KeyPress(__VoltSxStControl_KeyPressEventHandler handler) {
            this.Add(sinkHelper => sinkHelper.m_KeyPressDelegate = handler);
        }
        
        public void remove_KeyPress(__VoltSxStControl_KeyPressEventHandler handler) {
            this.Remove(sinkHelper => sinkHelper.m_KeyPressDelegate, handler);
        }
        
        public void add_KeyUp(__VoltSxStControl_KeyUpEventHandler handler) {
            this.Add(sinkHelper => sinkHelper.m_KeyUpDelegate = handler);
        }
        
        public void remove_KeyUp(__VoltSxStControl_KeyUpEventHandler handler) {
            this.Remove(sinkHelper => sinkHelper.m_KeyUpDelegate, handler);
        }
        
        /// <summary>
        /// The sink passes the mouse coordinates, x and y, to these handlers by reference as
        /// floats.
        /// </summary>
        public void add_MouseDown(__VoltSxStControl_MouseDownEventHandler handler) {
            this.Add(sinkHelper => sinkHelper.m_MouseDownDelegate = handler);
        }
        
        public void remove_MouseDown(__VoltSxStControl_MouseDownEventHandler handler) {
            this.Remove(sinkHelper => sinkHelper.m_MouseDownDelegate, handler);
        }
        
        public void add_MouseMove(__VoltSxStControl_MouseMoveEventHandler handler) {
            this.Add(sinkHelper => sinkHelper.m_MouseMoveDelegate = handler);
        }
        
        public void remove_MouseMove(__VoltSxStControl_MouseMoveEventHandler handler) {
            this.Remove(sinkHelper => sinkHelper.m_MouseMoveDelegate, handler);
        }
        
        public void add_MouseUp(__VoltSxStControl_MouseUpEventHandler handler) {
            this.Add(sinkHelper => sinkHelper.m_MouseUpDelegate = handler);
        }
        
        /// <summary>
        /// A handler not equal to any stored MouseUp delegate leaves every sink advised.
        /// </summary>
        public void remove_MouseUp(__VoltSxStControl_MouseUpEventHandler handler) {
            this.Remove(sinkHelper => sinkHelper.m_MouseUpDelegate, handler);
        }
    }
    
    /// <summary>
    ///VoltSxStControlClass Coclass wrapper class
    ///</summary>
    [ComImport()]
    [Guid("23BC88CB-11B3-4DC3-90BB-87CE25E8C580")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("VoltageSixStep.__VoltSxStControl\0\0")]
    public class VoltSxStControlClass : _VoltSxStControl, VoltSxStControl, __VoltSxStControl_Event {
        
        // Methods
        
        /// <summary>
        /// Refresh
        /// </summary>
        [DispId(1610809413)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Refresh();
        
        // Events, served by __VoltSxStControl_EventProvider
        
        public virtual extern void add_VTSucess(__VoltSxStControl_VTSucessEventHandler handler);
        /// <summary>
        /// For the sink to be unadvised, each remove here must get a delegate equal to the one
        /// passed to the matching add. A handler that doesn't match changes nothing.
        /// </summary>
        public virtual extern void remove_VTSucess(__VoltSxStControl_VTSucessEventHandler handler);
        public virtual extern void add_Click(__VoltSxStControl_ClickEventHandler handler);
        public virtual extern void remove_Click(__VoltSxStControl_ClickEventHandler handler);
        public virtual extern void add_DblClick(__VoltSxStControl_DblClickEventHandler handler);
        public virtual extern void remove_DblClick(__VoltSxStControl_DblClickEventHandler handler);
        public virtual extern void add_KeyDown(__VoltSxStControl_KeyDownEventHandler handler);
        public virtual extern void remove_KeyDown(__VoltSxStControl_KeyDownEventHandler handler);
        public virtual extern void add_KeyPress(__VoltSxStControl_KeyPressEventHandler handler);
        public virtual extern void remove_KeyPress(__VoltSxStControl_KeyPressEventHandler handler);
        public virtual extern void add_KeyUp(__VoltSxStControl_KeyUpEventHandler handler);
        public virtual extern void remove_KeyUp(__VoltSxStControl_KeyUpEventHandler handler);
        public virtual extern void add_MouseDown(__VoltSxStControl_MouseDownEventHandler handler);
        public virtual extern void remove_MouseDown(__VoltSxStControl_MouseDownEventHandler handler);
        public virtual extern void add_MouseMove(__VoltSxStControl_MouseMoveEventHandler handler);
        public virtual extern void remove_MouseMove(__VoltSxStControl_MouseMoveEventHandler handler);
        public virtual extern void add_MouseUp(__VoltSxStControl_MouseUpEventHandler handler);
        public virtual extern void remove_MouseUp(__VoltSxStControl_MouseUpEventHandler handler);
    }
    
    /// <summary>
    ///VoltSxStControl coclass interface: the control's default interface and its events
    ///</summary>
    [ComImport()]
    [Guid("8AD6FEA1-42FE-42DF-A0F7-CE9CD5E128F7")]
    [CoClass(typeof(VoltSxStControlClass))]
    public interface VoltSxStControl : _VoltSxStControl, __VoltSxStControl_Event {
    }
    
    /// <summary>
    ///_VoltSxStControl Interface
    ///</summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("8AD6FEA1-42FE-42DF-A0F7-CE9CD5E128F7")]
    public interface _VoltSxStControl {
        
        /// <summary>
        /// Refresh
        /// </summary>
        [DispId(1610809413)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Refresh();
    }
    
    /// <summary>
    /// Dispatch-only event interface that the sink helper implements. The control calls it by
    /// DispId 1 to 9, one per event. Its Guid is the one Add passes to FindConnectionPoint.
    /// </summary>
    [ComImport()]
    [Guid("A7B94029-31A3-4EC9-807D-E8F767F63BF2")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FHidden)]
    public interface __VoltSxStControl {
        
        /// <summary>
        /// VTSucess
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void VTSucess();
        
        /// <summary>
        /// Click
        /// </summary>
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Click();
        
        /// <summary>
        /// DblClick
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void DblClick();
        
        /// <summary>
        /// KeyDown
        /// </summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void KeyDown(
            [In] [Out()] ref short KeyCode, 
            [In] [Out()] ref short Shift);
        
        /// <summary>
        /// KeyPress
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void KeyPress(
            [In] [Out()] ref short KeyAscii);
        
        /// <summary>
        /// KeyUp
        /// </summary>
        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void KeyUp(
            [In] [Out()] ref short KeyCode, 
            [In] [Out()] ref short Shift);
        
        /// <summary>
        /// MouseDown
        /// </summary>
        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void MouseDown(
            [In] [Out()] ref short Button, 
            [In] [Out()] ref short Shift, 
            [In] [Out()] ref float x, 
            [In] [Out()] ref float y);
        
        /// <summary>
        /// MouseMove
        /// </summary>
        [DispId(8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void MouseMove(
            [In] [Out()] ref short Button, 
            [In] [Out()] ref short Shift, 
            [In] [Out()] ref float x, 
            [In] [Out()] ref float y);
        
        /// <summary>
        /// MouseUp
        /// </summary>
        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void MouseUp(
            [In] [Out()] ref short Button, 
            [In] [Out()] ref short Shift, 
            [In] [Out()] ref float x, 
            [In] [Out()] ref float y);
    }

    
    /// <summary>
    ///VTSucess Event Handler
    ///</summary>
    [ComVisible(false)]
    public delegate void __VoltSxStControl_VTSucessEventHandler();
    
    /// <summary>
    ///Click Event Handler
    ///</summary>
    [ComVisible(false)]
    public delegate void __VoltSxStControl_ClickEventHandler();
    
    /// <summary>
    ///DblClick Event Handler
    ///</summary>
    [ComVisible(false)]
    public delegate void __VoltSxStControl_DblClickEventHandler();
    
    /// <summary>
    ///KeyDown Event Handler
    ///</summary>
    [ComVisible(false)]
    public delegate void __VoltSxStControl_KeyDownEventHandler(
                [In] [Out()] ref short KeyCode, 
                [In] [Out()] ref short Shift);
    
    /// <summary>
    ///KeyPress Event Handler
    ///</summary>
    [ComVisible(false)]
    public delegate void __VoltSxStControl_KeyPressEventHandler(
                [In] [Out()] ref short KeyAscii);
    
    /// <summary>
    ///KeyUp Event Handler
    ///</summary>
    [ComVisible(false)]
    public delegate void __VoltSxStControl_KeyUpEventHandler(
                [In] [Out()] ref short KeyCode, 
                [In] [Out()] ref short Shift);
    
    /// <summary>
    ///MouseDown Event Handler
    ///</summary>
    [ComVisible(false)]
    public delegate void __VoltSxStControl_MouseDownEventHandler(
                [In] [Out()] ref short Button, 
                [In] [Out()] ref short Shift, 
                [In] [Out()] ref float x, 
                [In] [Out()] ref float y);
    
    /// <summary>
    ///MouseMove Event Handler
    ///</summary>
    [ComVisible(false)]
    public delegate void __VoltSxStControl_MouseMoveEventHandler(
                [In] [Out()] ref short Button, 
                [In] [Out()] ref short Shift, 
                [In] [Out()] ref float x, 
                [In] [Out()] ref float y);
    
    /// <summary>
    ///MouseUp Event Handler
    ///</summary>
    [ComVisible(false)]
    public delegate void __VoltSxStControl_MouseUpEventHandler(
                [In] [Out()] ref short Button, 
                [In] [Out()] ref short Shift, 
                [In] [Out()] ref float x, 
                [In] [Out()] ref float y);
}
#pragma warning restore 1591
