/*
 * Lets .NET code host and drive a COM control that exposes colors, font, border, tooltip and six
 * further settings as dispatch properties, plus a Refresh method, and that raises ten mouse,
 * keyboard and change events. _FeedBackInfoControl carries the properties, and
 * __FeedBackInfoControl is the dispatch source interface the control calls when an event fires.
 * __FeedBackInfoControl_Event exposes those calls as .NET events through
 * __FeedBackInfoControl_EventProvider. Incoming event calls land on
 * __FeedBackInfoControl_SinkHelper, which forwards each one to the delegate stored in the matching
 * field. Keyboard and mouse arguments travel by reference in both directions, so a handler can
 * rewrite them and the control receives the rewritten values.
 */
namespace FeedBackInfoPS
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Receives the control's outgoing event calls by implementing __FeedBackInfoControl.
    /// ClassInterfaceType.None means COM reaches it only through the interfaces it implements, and
    /// FHidden hides it from type-library browsers.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden), ClassInterface(ClassInterfaceType.None)]
    public sealed class __FeedBackInfoControl_SinkHelper : __FeedBackInfoControl
    {
        /// <summary>
        /// Each m_...Delegate field holds the handler for one event and starts null. When a field
        /// is null, the matching sink method returns without doing anything.
        /// </summary>
        public __FeedBackInfoControl_ClickEventHandler m_ClickDelegate = null;
        public __FeedBackInfoControl_DblClickEventHandler m_DblClickDelegate = null;
        public __FeedBackInfoControl_KeyDownEventHandler m_KeyDownDelegate = null;
        public __FeedBackInfoControl_KeyPressEventHandler m_KeyPressDelegate = null;
        public __FeedBackInfoControl_KeyUpEventHandler m_KeyUpDelegate = null;
        public __FeedBackInfoControl_MouseDownEventHandler m_MouseDownDelegate = null;
        public __FeedBackInfoControl_MouseMoveEventHandler m_MouseMoveDelegate = null;
        public __FeedBackInfoControl_MouseUpEventHandler m_MouseUpDelegate = null;
        public __FeedBackInfoControl_ChangeEventHandler m_ChangeDelegate = null;
        public __FeedBackInfoControl_WasChangedEventHandler m_WasChangedDelegate = null;
        public int m_dwCookie = 0;

        /// <summary>
        /// Internal, so only code inside this assembly can create a sink.
        /// </summary>
        internal __FeedBackInfoControl_SinkHelper()
        {
        }

        public void Click()
        {
            // With no handler set, the click is dropped and nothing is thrown back to the control.
            if (this.m_ClickDelegate != null)
            {
                this.m_ClickDelegate();
                return;
            }
        }

        public void DblClick()
        {
            if (this.m_DblClickDelegate != null)
            {
                this.m_DblClickDelegate();
                return;
            }
        }

        /// <summary>
        /// The ref parameters are marshaled In/Out, so a handler that changes KeyCode or Shift hands the new
        /// value back to the control through the ref argument.
        /// </summary>
        public void KeyDown(ref short KeyCode, ref short Shift)
        {
            if (this.m_KeyDownDelegate != null)
            {
                // The delegate gets this method's own ref variables, so whatever it writes is what
                // returns to the control. For example, if a handler sets KeyCode to 0, the control
                // gets 0 back instead of the value it sent.
                this.m_KeyDownDelegate(ref KeyCode, ref Shift);
                return;
            }
        }

        /// <summary>
        /// A handler can overwrite KeyAscii through the ref argument, and the new value is returned to the
        /// control.
        /// </summary>
        public void KeyPress(ref short KeyAscii)
        {
            // Without a handler, KeyAscii goes back exactly as the control passed it.
            if (this.m_KeyPressDelegate != null)
            {
                this.m_KeyPressDelegate(ref KeyAscii);
                return;
            }
        }

        public void KeyUp(ref short KeyCode, ref short Shift)
        {
            // Uses the same ref round trip as KeyDown: both values return to the control as the
            // handler left them, or unchanged when no handler is set.
            if (this.m_KeyUpDelegate != null)
            {
                this.m_KeyUpDelegate(ref KeyCode, ref Shift);
                return;
            }
        }

        public void MouseDown(ref short Button, ref short Shift, ref float X, ref float Y)
        {
            // Button and Shift pass as 16-bit integers and X and Y as 32-bit floats, matching the
            // I2 and R4 marshaling on the source interface. All four return to the control after
            // the handler runs.
            if (this.m_MouseDownDelegate != null)
            {
                this.m_MouseDownDelegate(ref Button, ref Shift, ref X, ref Y);
                return;
            }
        }

        public void MouseMove(ref short Button, ref short Shift, ref float X, ref float Y)
        {
            // Passes the same four by-reference arguments as MouseDown, with the same write-back
            // behaviour.
            if (this.m_MouseMoveDelegate != null)
            {
                this.m_MouseMoveDelegate(ref Button, ref Shift, ref X, ref Y);
                return;
            }
        }

        public void MouseUp(ref short Button, ref short Shift, ref float X, ref float Y)
        {
            if (this.m_MouseUpDelegate != null)
            {
                this.m_MouseUpDelegate(ref Button, ref Shift, ref X, ref Y);
                return;
            }
        }

        public void Change()
        {
            // Change and WasChanged are separate dispatch members, DispIds 9 and 10, with separate
            // handler fields. A subscriber to one does not receive the other.
            if (this.m_ChangeDelegate != null)
            {
                this.m_ChangeDelegate();
                return;
            }
        }

        public void WasChanged()
        {
            if (this.m_WasChangedDelegate != null)
            {
                this.m_WasChangedDelegate();
                return;
            }
        }
    }

    [Guid("AA04CFB9-158E-44E9-A52F-B42AB5262431"), ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("FeedBackInfoPS.__FeedBackInfoControl\0\0"), TypeLibType(TypeLibTypeFlags.FControl)]
    public partial class FeedBackInfoControlClass : _FeedBackInfoControl, FeedBackInfoControl, __FeedBackInfoControl_Event {
        /// <summary>
        /// Keeps the DispId 0x6003000F of _FeedBackInfoControl.Refresh, so dispatch callers using
        /// that id reach this override, which only calls base.Refresh. The \0\0 in the class's
        /// ComSourceInterfaces attribute ends its null-separated list of source interfaces.
        /// </summary>
        [DispId(0x6003000F)]
        public override void Refresh() {
            base.Refresh();
        }
    }

    /// <summary>
    /// This is the control's default interface. FDual lets callers reach members through the vtable
    /// or through IDispatch using the DispIds listed, and FNonExtensible tells clients that no
    /// members beyond these are added at run time.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("DBC4104C-21E8-46A5-B4B9-EB718432CC77"), ComImport]
    public interface _FeedBackInfoControl {
        /// <summary>
        /// BackColor and ForeColor travel as 32-bit ints rather than a .NET color type, so callers
        /// convert to and from int themselves.
        /// </summary>
        [DispId(0x6803000B)]
        int BackColor { get; set; }
        [DispId(0x6803000A)]
        int ForeColor { get; set; }
        [DispId(0x68030009)]
        bool Enabled { get; set; }
        /// <summary>
        /// DispId -512 is the standard stock Font id that hosts recognise. The value is a
        /// stdole.StdFont, not a System.Drawing.Font.
        /// </summary>
        [DispId(-512)]
        stdole.StdFont Font { get; set; }
        [DispId(0x68030008)]
        short BackStyle { get; set; }
        [DispId(0x68030007)]
        short BorderStyle { get; set; }
        [DispId(0x68030006)]
        string ToolTipText { get; set; }
        /// <summary>
        /// These six settings occupy DispIds 0x68030000 through 0x68030005. CountsperUnit is typed
        /// as a string, not a number, so any numeric conversion falls to the caller.
        /// </summary>
        [DispId(0x68030005)]
        short EncoderChannel { get; set; }
        [DispId(0x68030004)]
        short MotorNo { get; set; }
        [DispId(0x68030003)]
        short EncoderFor { get; set; }
        [DispId(0x68030002)]
        bool LinorRot { get; set; }
        [DispId(0x68030001)]
        string CountsperUnit { get; set; }
        [DispId(0x68030000)]
        bool InorMM { get; set; }
        /// <summary>
        /// Refresh is the only method on this interface. InternalCall marks that the runtime
        /// carries out the call through COM, with no managed body.
        /// </summary>
        [DispId(0x6003000F), MethodImpl(MethodImplOptions.InternalCall)]
        void Refresh();
    }

    /// <summary>
    /// The coclass interface: the control's default interface together with its events.
    /// </summary>
    [Guid("DBC4104C-21E8-46A5-B4B9-EB718432CC77"), CoClass(typeof(FeedBackInfoControlClass)), ComImport]
    public interface FeedBackInfoControl : _FeedBackInfoControl, __FeedBackInfoControl_Event {
    }

    /// <summary>
    /// The events of __FeedBackInfoControl as .NET events; __FeedBackInfoControl_EventProvider
    /// connects each handler to the control's connection point.
    /// </summary>
    [ComEventInterface(typeof(__FeedBackInfoControl), typeof(__FeedBackInfoControl_EventProvider)), TypeLibType(TypeLibTypeFlags.FHidden), ComVisible(false)]
    public interface __FeedBackInfoControl_Event {
        /// <summary>
        /// Each event matches a method of __FeedBackInfoControl by name and uses a delegate type
        /// with the same parameters.
        /// </summary>
        event __FeedBackInfoControl_ClickEventHandler Click;
        event __FeedBackInfoControl_DblClickEventHandler DblClick;
        event __FeedBackInfoControl_KeyDownEventHandler KeyDown;
        event __FeedBackInfoControl_KeyPressEventHandler KeyPress;
        event __FeedBackInfoControl_KeyUpEventHandler KeyUp;
        event __FeedBackInfoControl_MouseDownEventHandler MouseDown;
        event __FeedBackInfoControl_MouseMoveEventHandler MouseMove;
        event __FeedBackInfoControl_MouseUpEventHandler MouseUp;
        event __FeedBackInfoControl_ChangeEventHandler Change;
        event __FeedBackInfoControl_WasChangedEventHandler WasChanged;
    }

    /// <summary>
    /// The interface's events on the provider; each forwards to the add_/remove_ method of the same
    /// name.
    /// </summary>
    internal sealed partial class __FeedBackInfoControl_EventProvider {
        /// <summary>
        /// These are explicit implementations, so the events are reachable only through a
        /// __FeedBackInfoControl_Event reference, not by name on the provider itself.
        /// </summary>
        event __FeedBackInfoControl_ClickEventHandler __FeedBackInfoControl_Event.Click { add { add_Click(value); } remove { remove_Click(value); } }
        event __FeedBackInfoControl_DblClickEventHandler __FeedBackInfoControl_Event.DblClick { add { add_DblClick(value); } remove { remove_DblClick(value); } }
        event __FeedBackInfoControl_KeyDownEventHandler __FeedBackInfoControl_Event.KeyDown { add { add_KeyDown(value); } remove { remove_KeyDown(value); } }
        event __FeedBackInfoControl_KeyPressEventHandler __FeedBackInfoControl_Event.KeyPress { add { add_KeyPress(value); } remove { remove_KeyPress(value); } }
        event __FeedBackInfoControl_KeyUpEventHandler __FeedBackInfoControl_Event.KeyUp { add { add_KeyUp(value); } remove { remove_KeyUp(value); } }
        event __FeedBackInfoControl_MouseDownEventHandler __FeedBackInfoControl_Event.MouseDown { add { add_MouseDown(value); } remove { remove_MouseDown(value); } }
        event __FeedBackInfoControl_MouseMoveEventHandler __FeedBackInfoControl_Event.MouseMove { add { add_MouseMove(value); } remove { remove_MouseMove(value); } }
        event __FeedBackInfoControl_MouseUpEventHandler __FeedBackInfoControl_Event.MouseUp { add { add_MouseUp(value); } remove { remove_MouseUp(value); } }
        event __FeedBackInfoControl_ChangeEventHandler __FeedBackInfoControl_Event.Change { add { add_Change(value); } remove { remove_Change(value); } }
        event __FeedBackInfoControl_WasChangedEventHandler __FeedBackInfoControl_Event.WasChanged { add { add_WasChanged(value); } remove { remove_WasChanged(value); } }
    }

    /// <summary>
    /// Declared as a pure IDispatch interface, so the control raises each event through Invoke with
    /// DispIds 1 through 10 rather than through a vtable. Those calls reach the sink helper's
    /// methods by those DispIds.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("16079314-1465-4BD6-AA7D-D655DDBACFA9"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), ComImport]
    public interface __FeedBackInfoControl {
        /// <summary>
        /// PreserveSig keeps the signature as written, so the runtime does not treat the native
        /// method as returning an HRESULT to turn into an exception.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Click();
        [DispId(2), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void DblClick();
        /// <summary>
        /// I2 with In and Out marshals KeyCode and Shift as 16-bit values copied both in and out.
        /// That copy back is what lets the sink return a handler's changes.
        /// </summary>
        [DispId(3), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void KeyDown([MarshalAs(UnmanagedType.I2), In, Out] ref short KeyCode, [MarshalAs(UnmanagedType.I2), In, Out] ref short Shift);
        [DispId(4), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void KeyPress([MarshalAs(UnmanagedType.I2), In, Out] ref short KeyAscii);
        [DispId(5), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void KeyUp([MarshalAs(UnmanagedType.I2), In, Out] ref short KeyCode, [MarshalAs(UnmanagedType.I2), In, Out] ref short Shift);
        /// <summary>
        /// Button and Shift are I2 and X and Y are R4, all passed by reference both ways. These
        /// match the delegate types declared below.
        /// </summary>
        [DispId(6), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void MouseDown([MarshalAs(UnmanagedType.I2), In, Out] ref short Button, [MarshalAs(UnmanagedType.I2), In, Out] ref short Shift, [MarshalAs(UnmanagedType.R4), In, Out] ref float X, [MarshalAs(UnmanagedType.R4), In, Out] ref float Y);
        [DispId(7), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void MouseMove([MarshalAs(UnmanagedType.I2), In, Out] ref short Button, [MarshalAs(UnmanagedType.I2), In, Out] ref short Shift, [MarshalAs(UnmanagedType.R4), In, Out] ref float X, [MarshalAs(UnmanagedType.R4), In, Out] ref float Y);
        [DispId(8), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void MouseUp([MarshalAs(UnmanagedType.I2), In, Out] ref short Button, [MarshalAs(UnmanagedType.I2), In, Out] ref short Shift, [MarshalAs(UnmanagedType.R4), In, Out] ref float X, [MarshalAs(UnmanagedType.R4), In, Out] ref float Y);
        [DispId(9), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Change();
        [DispId(10), MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void WasChanged();
    }

    /// <summary>
    /// ComVisible(false) keeps the handler delegates out of what COM sees; only .NET subscribers
    /// use them.
    /// </summary>
    [ComVisible(false)]
    public delegate void __FeedBackInfoControl_ChangeEventHandler();

    [ComVisible(false)]
    public delegate void __FeedBackInfoControl_ClickEventHandler();

    [ComVisible(false)]
    public delegate void __FeedBackInfoControl_DblClickEventHandler();

    /// <summary>
    /// The marshaling attributes repeat those on __FeedBackInfoControl.KeyDown, so the parameters
    /// line up with the sink method that invokes this delegate.
    /// </summary>
    [ComVisible(false)]
    public delegate void __FeedBackInfoControl_KeyDownEventHandler([MarshalAs(UnmanagedType.I2), In, Out] ref short KeyCode, [MarshalAs(UnmanagedType.I2), In, Out] ref short Shift);

    [ComVisible(false)]
    public delegate void __FeedBackInfoControl_KeyPressEventHandler([MarshalAs(UnmanagedType.I2), In, Out] ref short KeyAscii);

    [ComVisible(false)]
    public delegate void __FeedBackInfoControl_KeyUpEventHandler([MarshalAs(UnmanagedType.I2), In, Out] ref short KeyCode, [MarshalAs(UnmanagedType.I2), In, Out] ref short Shift);

    [ComVisible(false)]
    public delegate void __FeedBackInfoControl_MouseDownEventHandler([MarshalAs(UnmanagedType.I2), In, Out] ref short Button, [MarshalAs(UnmanagedType.I2), In, Out] ref short Shift, [MarshalAs(UnmanagedType.R4), In, Out] ref float X, [MarshalAs(UnmanagedType.R4), In, Out] ref float Y);

    [ComVisible(false)]
    public delegate void __FeedBackInfoControl_MouseMoveEventHandler([MarshalAs(UnmanagedType.I2), In, Out] ref short Button, [MarshalAs(UnmanagedType.I2), In, Out] ref short Shift, [MarshalAs(UnmanagedType.R4), In, Out] ref float X, [MarshalAs(UnmanagedType.R4), In, Out] ref float Y);

    [ComVisible(false)]
    public delegate void __FeedBackInfoControl_MouseUpEventHandler([MarshalAs(UnmanagedType.I2), In, Out] ref short Button, [MarshalAs(UnmanagedType.I2), In, Out] ref short Shift, [MarshalAs(UnmanagedType.R4), In, Out] ref float X, [MarshalAs(UnmanagedType.R4), In, Out] ref float Y);

    /// <summary>
    /// Takes no arguments, like Change, so the call only signals that the event fired.
    /// </summary>
    [ComVisible(false)]
    public delegate void __FeedBackInfoControl_WasChangedEventHandler();
}
