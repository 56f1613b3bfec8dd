/*
 * Declares the COM interop surface for an ActiveX control: a creatable class, its default dual
 * interface with one Refresh method, and a dispatch-only event interface with nine events. The
 * control raises an event by calling a method on a sink object. The sink helper implements that
 * event interface and hands each call to the one delegate stored in it, or drops the call when no
 * delegate is stored. The event provider owns the connection point and the list of advised sinks.
 * Its finalizer walks that list, using each sink's cookie to unadvise it, then releases the
 * connection point.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
[assembly: InternalsVisibleTo("Interop.Tests")]
namespace PID
{
	[TypeLibType(TypeLibTypeFlags.FHidden)]
	[ClassInterface(ClassInterfaceType.None)]
	public sealed partial class __PIDControl_SinkHelper
		: __PIDControl
	{
		/// <summary>
		/// Each delegate field is null until a handler is attached; the matching sink method checks
		/// for null first and otherwise does nothing, so an unhandled event is simply dropped.
		/// Only one of these fields is ever set on a sink, by the add method that created it.
		/// </summary>
		public __PIDControl_PIDSucessEventHandler m_PIDSucessDelegate = null;
		public __PIDControl_ClickEventHandler m_ClickDelegate = null;
		public __PIDControl_DblClickEventHandler m_DblClickDelegate = null;
		/// <summary>
		/// The keyboard and mouse delegates take ref parameters, so a handler can change the values
		/// it receives, not just read them.
		/// </summary>
		public __PIDControl_KeyDownEventHandler m_KeyDownDelegate = null;
		public __PIDControl_KeyPressEventHandler m_KeyPressDelegate = null;
		public __PIDControl_KeyUpEventHandler m_KeyUpDelegate = null;
		public __PIDControl_MouseDownEventHandler m_MouseDownDelegate = null;
		public __PIDControl_MouseMoveEventHandler m_MouseMoveDelegate = null;
		public __PIDControl_MouseUpEventHandler m_MouseUpDelegate = null;
		/// <summary>
		/// Connection cookie kept for the sink's advise; it stays 0 until a connection is made.
		/// Set from Advise before the sink goes into the list, and used only to unadvise this sink.
		/// </summary>
		public int m_dwCookie = 0;

		/// <summary>
		/// The control reaches this method through the event interface by DispId 2, and it passes
		/// no arguments.
		/// </summary>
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

		/// <summary>
		/// The parameters pass by reference all the way down: if a handler sets keyCode to 0, then
		/// after the call the caller's variable holds 0, and the [In, Out] marshaling on the
		/// interface sends that 0 back to the control.
		/// </summary>
		public void KeyDown(ref short keyCode, ref short shift)
		{
			if (m_KeyDownDelegate != null)
				m_KeyDownDelegate(ref keyCode, ref shift);
		}

		public void KeyPress(ref short keyAscii)
		{
			if (m_KeyPressDelegate != null)
				m_KeyPressDelegate(ref keyAscii);
		}

		public void KeyUp(ref short keyCode, ref short shift)
		{
			if (m_KeyUpDelegate != null)
				m_KeyUpDelegate(ref keyCode, ref shift);
		}

		/// <summary>
		/// The mouse events carry the button and shift states as shorts and the pointer position as
		/// floats, in the control's own coordinates.
		/// </summary>
		public void MouseDown(ref short button, ref short shift, ref float x, ref float y)
		{
			if (m_MouseDownDelegate != null)
				m_MouseDownDelegate(ref button, ref shift, ref x, ref y);
		}

		public void MouseMove(ref short button, ref short shift, ref float x, ref float y)
		{
			if (m_MouseMoveDelegate != null)
				m_MouseMoveDelegate(ref button, ref shift, ref x, ref y);
		}

		public void MouseUp(ref short button, ref short shift, ref float x, ref float y)
		{
			if (m_MouseUpDelegate != null)
				m_MouseUpDelegate(ref button, ref shift, ref x, ref y);
		}

		/// <summary>
		/// Only this assembly, and Interop.Tests through InternalsVisibleTo, can create sinks.
		/// </summary>
		internal __PIDControl_SinkHelper()
		{
		}
	}

	/// <summary>
	/// Because the class is ComImport with extern members, new asks COM to create the object whose
	/// class id is in Guid, and the runtime supplies each body. ComSourceInterfaces lists the
	/// source interfaces as a string split by null characters and ended by two nulls; here it lists
	/// only __PIDControl.
	/// </summary>
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("C347F407-0556-4BF1-BE9A-027798AE1F7B")]
	[ComSourceInterfaces("PID.__PIDControl\0\0")]
	public class PIDControlClass
		: _PIDControl,
		PIDControl,
		__PIDControl_Event
	{
		/// <summary>
		/// This DispId is the same as the one on _PIDControl.Refresh, so a call through the class
		/// and a call through the interface reach the same COM member.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809374)]
		public virtual extern void Refresh();

		// Events, served by __PIDControl_EventProvider

		public virtual extern void add_PIDSucess(__PIDControl_PIDSucessEventHandler handler);
		public virtual extern void remove_PIDSucess(__PIDControl_PIDSucessEventHandler handler);

		/// <summary>
		/// Each event has a matching add and remove pair with the same delegate type, and the pairs
		/// follow the event interface's order.
		/// </summary>
		public virtual extern void add_Click(__PIDControl_ClickEventHandler handler);
		public virtual extern void remove_Click(__PIDControl_ClickEventHandler handler);

		public virtual extern void add_DblClick(__PIDControl_DblClickEventHandler handler);
		public virtual extern void remove_DblClick(__PIDControl_DblClickEventHandler handler);

		public virtual extern void add_KeyDown(__PIDControl_KeyDownEventHandler handler);
		public virtual extern void remove_KeyDown(__PIDControl_KeyDownEventHandler handler);

		public virtual extern void add_KeyPress(__PIDControl_KeyPressEventHandler handler);
		public virtual extern void remove_KeyPress(__PIDControl_KeyPressEventHandler handler);

		public virtual extern void add_KeyUp(__PIDControl_KeyUpEventHandler handler);
		public virtual extern void remove_KeyUp(__PIDControl_KeyUpEventHandler handler);

		public virtual extern void add_MouseDown(__PIDControl_MouseDownEventHandler handler);
		public virtual extern void remove_MouseDown(__PIDControl_MouseDownEventHandler handler);

		public virtual extern void add_MouseMove(__PIDControl_MouseMoveEventHandler handler);
		public virtual extern void remove_MouseMove(__PIDControl_MouseMoveEventHandler handler);

		public virtual extern void add_MouseUp(__PIDControl_MouseUpEventHandler handler);
		public virtual extern void remove_MouseUp(__PIDControl_MouseUpEventHandler handler);
	}

	/// <summary>
	/// Coclass interface: the control's default interface and its events under one name.
	/// </summary>
	[ComImport]
	[Guid("DCA40103-2045-4562-A028-FE497ACE917E")]
	[CoClass(typeof(PIDControlClass))]
	public interface PIDControl
		: _PIDControl,
		__PIDControl_Event
	{
	}

	/// <summary>
	/// This interface shares its Guid with PIDControl. FDual marks it as callable both through its
	/// vtable and through IDispatch.
	/// </summary>
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	[Guid("DCA40103-2045-4562-A028-FE497ACE917E")]
	public interface _PIDControl
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(1610809374)]
		void Refresh();
	}

	/// <summary>
	/// These delegates are hidden from COM; only the managed side ever sees them, through the sink
	/// helper's fields and the add and remove methods.
	/// </summary>
	[ComVisible(false)]
	public delegate void __PIDControl_ClickEventHandler();

	[ComVisible(false)]
	public delegate void __PIDControl_DblClickEventHandler();

	[ComVisible(false)]
	public delegate void __PIDControl_KeyDownEventHandler([In, Out] ref short KeyCode, [In, Out] ref short Shift);

	[ComVisible(false)]
	public delegate void __PIDControl_KeyPressEventHandler([In, Out] ref short KeyAscii);

	[ComVisible(false)]
	public delegate void __PIDControl_KeyUpEventHandler([In, Out] ref short KeyCode, [In, Out] ref short Shift);

	[ComVisible(false)]
	public delegate void __PIDControl_MouseDownEventHandler([In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float X, [In, Out] ref float Y);

	[ComVisible(false)]
	public delegate void __PIDControl_MouseMoveEventHandler([In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float X, [In, Out] ref float Y);

	[ComVisible(false)]
	public delegate void __PIDControl_MouseUpEventHandler([In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float X, [In, Out] ref float Y);

	/// <summary>
	/// The control calls this interface only through IDispatch Invoke, so the DispId on each
	/// method, and not its place in the declaration, decides which sink method runs.
	/// </summary>
	[ComImport]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	[Guid("D545970F-43DC-4D83-A610-87874D5ABCC8")]
	public interface __PIDControl
	{
		/// <summary>
		/// PreserveSig keeps each event's signature exactly as declared, with no HRESULT
		/// translation. The control passes x and iChanel with PIDSucess, as _DIPIDControlEvents
		/// declares.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(1)]
		void PIDSucess(int x, int iChanel);

		/// <summary>
		/// DispIds 2 to 9 follow the declaration order. Changing any of them sends the control's
		/// calls to the wrong method.
		/// </summary>
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(2)]
		void Click();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(3)]
		void DblClick();

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(4)]
		void KeyDown([In, Out] ref short KeyCode, [In, Out] ref short Shift);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(5)]
		void KeyPress([In, Out] ref short KeyAscii);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(6)]
		void KeyUp([In, Out] ref short KeyCode, [In, Out] ref short Shift);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(7)]
		void MouseDown([In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float X, [In, Out] ref float Y);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(8)]
		void MouseMove([In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float X, [In, Out] ref float Y);

		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
		[DispId(9)]
		void MouseUp([In, Out] ref short Button, [In, Out] ref short Shift, [In, Out] ref float X, [In, Out] ref float Y);
	}

	/// <summary>
	/// The cleanup Dispose runs, and the collector when Dispose was not called: every sink still
	/// advised is unadvised and the connection point is let go.
	/// </summary>
	internal sealed partial class __PIDControl_EventProvider
	{
		/// <summary>
		/// Locks on the provider itself, so the sink list and connection point cannot change
		/// mid-walk by any code that locks on the same object.
		/// </summary>
		~__PIDControl_EventProvider()
		{
			lock (this)
			{
				// When no connection point is held, there is nothing to undo. Because the end of
				// this block sets it to null, a second run of the cleanup does nothing.
				if (m_ConnectionPoint != null)
				{
					// Each sink holds the cookie that Advise gave it, and passing that cookie here
					// detaches exactly that sink from the control.
					foreach (__PIDControl_SinkHelper eventSinkHelper in m_aEventSinkHelpers)
						m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
					// ReleaseComObject throws for an object that is not a COM wrapper, so the
					// guard lets the release run only on a real runtime callable wrapper.
					if (Marshal.IsComObject(m_ConnectionPoint))
						Marshal.ReleaseComObject(m_ConnectionPoint);
					// Clearing both fields marks the provider as disconnected, which is the state
					// the null check above looks for.
					m_ConnectionPoint = null;
					m_aEventSinkHelpers = null;
				}
			}
		}
	}
}
