/*
 * Declares the Motor control's outgoing dispatch interface, the sink helper that implements it,
 * one delegate per event and the add/remove interface, along with the cleanup part of the event
 * provider. The control calls the __Motor methods on each advised sink by DispId. The helper hands
 * the by-reference arguments to its delegate, so any changes flow back to the control.
 * InternalsVisibleTo lets the test project build the internal provider.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

[assembly: InternalsVisibleTo("Interop.Tests")]

namespace MotorInfo
{
    internal sealed partial class __Motor_EventProvider
    {
        /// <summary>
        /// The cleanup Dispose runs: every sink still advised is unadvised and the connection point
        /// is let go, so the next add runs Init again. Dispose calls it by this name, so it is a
        /// plain method and not a destructor.
        /// </summary>
#pragma warning disable 465
        private void Finalize()
#pragma warning restore 465
        {
            // A Monitor on this is the same lock that lock (this) takes, so cleanup cannot
            // interleave with an add or remove on another thread.
            System.Threading.Monitor.Enter(this);
            try
            {
                // A null connection point means no handler is held, either before the first add or
                // after the last remove, so there is nothing to undo.
                if (m_ConnectionPoint != null)
                {
                    foreach (__Motor_SinkHelper motor_SinkHelper in m_aEventSinkHelpers)
                    {
                        // Each sink was advised under its own cookie, so each one is unadvised
                        // separately.
                        m_ConnectionPoint.Unadvise(motor_SinkHelper.m_dwCookie);
                    }
                    // A managed connection point, such as the one a control written in C# returns,
                    // is not a COM object, and ReleaseComObject would throw ArgumentException on
                    // it.
                    if (Marshal.IsComObject(m_ConnectionPoint))
                        Marshal.ReleaseComObject(m_ConnectionPoint);
                    m_ConnectionPoint = null;
                    // Both fields are cleared, so once cleanup ends the provider holds no sinks
                    // and no connection point.
                    m_aEventSinkHelpers = null;
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }
    }

    /// <summary>
    /// The Motor control's events as add and remove pairs; the event provider implements them.
    /// </summary>
    [ComVisible(false)]
    public interface __Motor_Event
    {
        void add_Click(__Motor_ClickEventHandler handler);
        void remove_Click(__Motor_ClickEventHandler handler);
        void add_DblClick(__Motor_DblClickEventHandler handler);
        void remove_DblClick(__Motor_DblClickEventHandler handler);
        void add_KeyDown(__Motor_KeyDownEventHandler handler);
        void remove_KeyDown(__Motor_KeyDownEventHandler handler);
        void add_KeyPress(__Motor_KeyPressEventHandler handler);
        void remove_KeyPress(__Motor_KeyPressEventHandler handler);
        void add_KeyUp(__Motor_KeyUpEventHandler handler);
        void remove_KeyUp(__Motor_KeyUpEventHandler handler);
        void add_MouseDown(__Motor_MouseDownEventHandler handler);
        void remove_MouseDown(__Motor_MouseDownEventHandler handler);
        void add_MouseMove(__Motor_MouseMoveEventHandler handler);
        void remove_MouseMove(__Motor_MouseMoveEventHandler handler);
        void add_MouseUp(__Motor_MouseUpEventHandler handler);
        void remove_MouseUp(__Motor_MouseUpEventHandler handler);
    }

    /// <summary>
    /// Outgoing event interface of the Motor control, the one the event provider's Init finds the
    /// connection point for (its Guid is the 16 bytes there). The control calls these methods on
    /// every advised sink by DispId.
    /// </summary>
    [ComImport]
    [Guid("C1ADFFA1-7C8E-4AEE-A0EE-73DE1CE50834")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface __Motor
    {
        /// <summary>
        /// The control calls by these ids, so renumbering a method stops its event from reaching
        /// the sink, while renaming it does not.
        /// </summary>
        [DispId(1)]
        void Click();
        [DispId(2)]
        void DblClick();
        [DispId(3)]
        void KeyDown([In, Out] ref short KeyCode, [In, Out] ref short Shift);
        [DispId(4)]
        void KeyPress([In, Out] ref short KeyAscii);
        [DispId(5)]
        void KeyUp([In, Out] ref short KeyCode, [In, Out] ref short Shift);
        [DispId(6)]
        void MouseDown([In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float X, [In, Out] ref float Y);
        [DispId(7)]
        void MouseMove([In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float X, [In, Out] ref float Y);
        [DispId(8)]
        void MouseUp([In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float X, [In, Out] ref float Y);
    }

    /// <summary>
    /// The sink one add advises: it forwards each event to its delegate of that kind, and drops the
    /// event when that delegate is null. Arguments go by reference both ways.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class __Motor_SinkHelper : __Motor
    {
        /// <summary>
        /// These fields are public so that the provider can fill the one delegate an add names; the
        /// others stay null.
        /// </summary>
        public __Motor_ClickEventHandler m_ClickDelegate;
        public __Motor_DblClickEventHandler m_DblClickDelegate;
        public __Motor_KeyDownEventHandler m_KeyDownDelegate;
        public __Motor_KeyPressEventHandler m_KeyPressDelegate;
        public __Motor_KeyUpEventHandler m_KeyUpDelegate;
        public __Motor_MouseDownEventHandler m_MouseDownDelegate;
        public __Motor_MouseMoveEventHandler m_MouseMoveDelegate;
        public __Motor_MouseUpEventHandler m_MouseUpDelegate;
        /// <summary>
        /// The cookie Advise returned for this sink, kept so that a remove or Finalize can unadvise
        /// it.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// The constructor is internal, so only this assembly and the test project, through
        /// InternalsVisibleTo, can create a sink.
        /// </summary>
        internal __Motor_SinkHelper()
        {
        }

        public void Click()
        {
            if (m_ClickDelegate != null)
                m_ClickDelegate();
        }

        public void DblClick()
        {
            if (m_DblClickDelegate != null)
                m_DblClickDelegate();
        }

        public void KeyDown(ref short KeyCode, ref short Shift)
        {
            if (m_KeyDownDelegate != null)
                m_KeyDownDelegate(ref KeyCode, ref Shift);
        }

        public void KeyPress(ref short KeyAscii)
        {
            if (m_KeyPressDelegate != null)
                m_KeyPressDelegate(ref KeyAscii);
        }

        public void KeyUp(ref short KeyCode, ref short Shift)
        {
            if (m_KeyUpDelegate != null)
                m_KeyUpDelegate(ref KeyCode, ref Shift);
        }

        public void MouseDown(ref short Button, ref short Shift, ref float X, ref float Y)
        {
            // Button, Shift, X and Y pass by reference into the delegate, so the test's 1, 2, 30
            // and 40 arrive unchanged and any writes go back to the caller.
            if (m_MouseDownDelegate != null)
                m_MouseDownDelegate(ref Button, ref Shift, ref X, ref Y);
        }

        public void MouseMove(ref short Button, ref short Shift, ref float X, ref float Y)
        {
            if (m_MouseMoveDelegate != null)
                m_MouseMoveDelegate(ref Button, ref Shift, ref X, ref Y);
        }

        public void MouseUp(ref short Button, ref short Shift, ref float X, ref float Y)
        {
            if (m_MouseUpDelegate != null)
                m_MouseUpDelegate(ref Button, ref Shift, ref X, ref Y);
        }
    }

    /// <summary>
    /// ComVisible false keeps these delegates out of the COM type library; each signature matches
    /// the __Motor method its sink helper forwards, so no conversion is needed.
    /// </summary>
    [ComVisible(false)]
    public delegate void __Motor_ClickEventHandler();

    [ComVisible(false)]
    public delegate void __Motor_DblClickEventHandler();

    /// <summary>
    /// The ref parameters let a handler rewrite KeyCode or Shift for the control.
    /// </summary>
    [ComVisible(false)]
    public delegate void __Motor_KeyDownEventHandler([In, Out] ref short KeyCode, [In, Out] ref short Shift);

    [ComVisible(false)]
    public delegate void __Motor_KeyPressEventHandler([In, Out] ref short KeyAscii);

    [ComVisible(false)]
    public delegate void __Motor_KeyUpEventHandler([In, Out] ref short KeyCode, [In, Out] ref short Shift);

    [ComVisible(false)]
    public delegate void __Motor_MouseDownEventHandler([In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float X, [In, Out] ref float Y);

    [ComVisible(false)]
    public delegate void __Motor_MouseMoveEventHandler([In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float X, [In, Out] ref float Y);

    [ComVisible(false)]
    public delegate void __Motor_MouseUpEventHandler([In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float X, [In, Out] ref float Y);
}
