/*
 * Wraps a COM ActiveX control in a Windows Forms AxHost so that a form can use it through .NET
 * properties, one method and events. AxHost creates the underlying control and then calls
 * AttachInterfaces, which stores the control's typed interface in ocx. Every property except Font,
 * and Refresh, forwards to ocx and throws InvalidActiveXStateException while ocx is still null.
 * CreateSink registers an event multicaster on the control's event interface, DetachSink
 * disconnects it, and the internal Raise methods fire the matching .NET events. The small classes
 * and delegates at the end carry the key and mouse event data.
 */
using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Drawing;
using System.Windows.Forms;
using stdole;
using Font = System.Drawing.Font;
namespace AxFeedBackInfoPS
{
	/// <summary>
	/// The CLSID in this attribute and the string passed to the base constructor name the same COM
	/// class, so they must change together. DefaultEvent makes ClickEvent the handler that a
	/// designer wires on double-click.
	/// </summary>
	[AxHost.ClsidAttribute("{AA04CFB9-158E-44E9-A52F-B42AB5262431}")]
	[DefaultEvent("ClickEvent")]
	[DesignTimeVisible(true)]
	public class AxFeedBackInfoControl : AxHost
	{
		/// <summary>
		/// Typed interface to the live COM control. It stays null until AttachInterfaces succeeds,
		/// which is why each accessor checks it before forwarding.
		/// </summary>
		private FeedBackInfoPS._FeedBackInfoControl ocx;
		
		/// <summary>
		/// Only hands the CLSID to AxHost; the COM object itself is created later by AxHost, not in
		/// this constructor.
		/// </summary>
		public AxFeedBackInfoControl() : 
				base("AA04CFB9-158E-44E9-A52F-B42AB5262431")
		{
		}
	
		/// <summary>
		/// Exposes the control's colour as a raw int rather than a Color, and the Ctl prefix keeps
		/// it apart from the inherited Control.BackColor. Hidden stops the designer from writing
		/// the value into generated code.
		/// </summary>
		[DispId(1745027083)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int CtlBackColor
		{
			get
			{
				// Before AttachInterfaces has filled ocx, reading throws instead of returning a
				// default value.
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("CtlBackColor", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.BackColor;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("CtlBackColor", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.BackColor = value;
			}
		}
	
		/// <summary>
		/// Same int-colour pattern as CtlBackColor, with the same null check on both get and set.
		/// </summary>
		[DispId(1745027082)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual int CtlForeColor
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("CtlForeColor", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.ForeColor;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("CtlForeColor", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.ForeColor = value;
			}
		}

		/// <summary>
		/// Forwards to the COM control's own Enabled flag, which is separate from Control.Enabled
		/// on this host.
		/// </summary>
		[DispId(1745027081)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool CtlEnabled
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("CtlEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.Enabled;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("CtlEnabled", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.Enabled = value;
			}
		}
	
		/// <summary>
		/// DispId -512 is the standard COM font property. The value crosses between
		/// System.Drawing.Font and the COM StdFont through AxHost's conversion helpers.
		/// </summary>
		[Browsable(true)]
		[DispId(-512)]
		[ComAliasName("stdole.StdFont")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public override Font Font
		{
			get 
			{
				// Unlike the other properties, reading never throws. Without a live control or
				// valid property state, it falls back to the font kept by the base class.
				if (ocx != null && PropsValid())
				{
					return AxHost.GetFontFromIFont(ocx.Font);
				}
				return base.Font;
			}
			set 
			{
				// Stored in the base first so the font is kept even while ocx is null. The COM
				// control only receives it in this setter when ocx is already set.
				base.Font = value;
				if (ocx != null)
				{
					ocx.Font = (StdFont) AxHost.GetIFontFromFont(value);
				}
			}
		}
	
		/// <summary>
		/// A plain short passed straight through; the wrapper checks no range.
		/// </summary>
		[DispId(1745027080)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short BackStyle
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("BackStyle", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.BackStyle;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("BackStyle", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.BackStyle = value;
			}
		}
	
		[DispId(1745027079)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short BorderStyle
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.BorderStyle;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("BorderStyle", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.BorderStyle = value;
			}
		}
	
		/// <summary>
		/// Passed through as is, including null.
		/// </summary>
		[DispId(1745027078)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual string ToolTipText
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ToolTipText", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.ToolTipText;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("ToolTipText", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.ToolTipText = value;
			}
		}

		/// <summary>
		/// This property and the others down to InorMM follow the same forward-or-throw pattern,
		/// with no checks beyond ocx.
		/// </summary>
		[DispId(1745027077)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short EncoderChannel
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EncoderChannel", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EncoderChannel;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EncoderChannel", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EncoderChannel = value;
			}
		}
	
		[DispId(1745027076)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short MotorNo
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("MotorNo", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.MotorNo;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("MotorNo", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.MotorNo = value;
			}
		}
	
		[DispId(1745027075)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual short EncoderFor
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EncoderFor", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.EncoderFor;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("EncoderFor", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.EncoderFor = value;
			}
		}
	
		[DispId(1745027074)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool LinorRot
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("LinorRot", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.LinorRot;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("LinorRot", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.LinorRot = value;
			}
		}
	
		/// <summary>
		/// Typed as a string, so the wrapper does no numeric conversion or validation of the value.
		/// </summary>
		[DispId(1745027073)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual string CountsperUnit
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("CountsperUnit", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.CountsperUnit;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("CountsperUnit", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.CountsperUnit = value;
			}
		}
	
		[DispId(1745027072)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public virtual bool InorMM
		{
			get
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("InorMM", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.InorMM;
			}
			set
			{
				if (ocx == null)
					throw new AxHost.InvalidActiveXStateException("InorMM", AxHost.ActiveXInvokeKind.PropertySet);
				ocx.InorMM = value;
			}
		}

		/// <summary>
		/// Handlers run only when the matching Raise method below is called.
		/// </summary>
		public event EventHandler ClickEvent;

		public event EventHandler DblClick;

		/// <summary>
		/// Key and mouse events use the argument classes at the end of the file rather than the
		/// WinForms KeyEventArgs and MouseEventArgs. The Event suffix keeps them apart from the
		/// inherited KeyDown, MouseDown and similar Control events.
		/// </summary>
		public event __FeedBackInfoControl_KeyDownEventHandler KeyDownEvent;

		public event __FeedBackInfoControl_KeyPressEventHandler KeyPressEvent;

		public event __FeedBackInfoControl_KeyUpEventHandler KeyUpEvent;

		public event __FeedBackInfoControl_MouseDownEventHandler MouseDownEvent;

		public event __FeedBackInfoControl_MouseMoveEventHandler MouseMoveEvent;

		public event __FeedBackInfoControl_MouseUpEventHandler MouseUpEvent;

		
		public event EventHandler Change;

		
	    public event EventHandler WasChanged; 
	
		/// <summary>
		/// Declared without override or new, so it hides Control.Refresh and calls the COM
		/// control's Refresh instead. A call made through a Control reference still runs the
		/// inherited method.
		/// </summary>
		public virtual void Refresh()
		{
			if (ocx == null)
				throw new AxHost.InvalidActiveXStateException("Refresh", 
					AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.Refresh();
		}

		/// <summary>
		/// Both are set together in CreateSink, and the cookie holds the connection that DetachSink
		/// later breaks.
		/// </summary>
		private AxFeedBackInfoControlEventMulticaster eventMulticaster;
		private AxHost.ConnectionPointCookie cookie;

		/// <summary>
		/// AxHost calls this after AttachInterfaces, so ocx is available here. The multicaster
		/// receives this host and is registered for the __FeedBackInfoControl event interface. If
		/// either step throws, the exception is discarded and the host keeps running with no
		/// connection.
		/// </summary>
		protected override void CreateSink()
		{
			try
			{
				eventMulticaster = new AxFeedBackInfoControlEventMulticaster(this);
				cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(FeedBackInfoPS.__FeedBackInfoControl));
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// If CreateSink failed, cookie is null. The resulting exception is caught, so teardown
		/// continues.
		/// </summary>
		protected override void DetachSink()
		{
			try
			{
				cookie.Disconnect();
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// GetOcx returns the COM object that AxHost created, and the cast to the typed interface
		/// fills ocx. If the cast throws, the exception is discarded and ocx stays null, so the
		/// properties go on throwing InvalidActiveXStateException.
		/// </summary>
		protected override void AttachInterfaces()
		{
			try
			{
				ocx = (FeedBackInfoPS._FeedBackInfoControl)GetOcx();
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// Internal, so only code in this assembly can fire the event. Each Raise method returns
		/// silently when there are no subscribers, and otherwise invokes the handlers with the
		/// sender and arguments it was given, unchanged.
		/// </summary>
		internal void RaiseOnClickEvent(object sender, EventArgs e)
		{
			if (ClickEvent != null)
				ClickEvent(sender, e);
		}

		internal void RaiseOnDblClick(object sender, EventArgs e)
		{
			if (DblClick != null)
				DblClick(sender, e);
		}

		internal void RaiseOnKeyDownEvent(object sender, __FeedBackInfoControl_KeyDownEvent e)
		{
			if (KeyDownEvent != null)
				KeyDownEvent(sender, e);
		}

		internal void RaiseOnKeyPressEvent(object sender, __FeedBackInfoControl_KeyPressEvent e)
		{
			if (KeyPressEvent != null)
				KeyPressEvent(sender, e);
		}

		internal void RaiseOnKeyUpEvent(object sender, __FeedBackInfoControl_KeyUpEvent e)
		{
			if (KeyUpEvent != null)
				KeyUpEvent(sender, e);
		}

		internal void RaiseOnMouseDownEvent(object sender, __FeedBackInfoControl_MouseDownEvent e)
		{
			if (MouseDownEvent != null)
				MouseDownEvent(sender, e);
		}

		internal void RaiseOnMouseMoveEvent(object sender, __FeedBackInfoControl_MouseMoveEvent e)
		{
			if (MouseMoveEvent != null)
				MouseMoveEvent(sender, e);
		}

		internal void RaiseOnMouseUpEvent(object sender, __FeedBackInfoControl_MouseUpEvent e)
		{
			if (MouseUpEvent != null)
				MouseUpEvent(sender, e);
		}

		/// <summary>
		/// Change and WasChanged are separate events with their own Raise methods, and each fires
		/// only its own handlers.
		/// </summary>
		internal void RaiseOnChange(object sender, EventArgs e)
		{
			if (Change != null)
				Change(sender, e);
		}

		internal void RaiseOnWasChanged(object sender, EventArgs e)
		{
			if (WasChanged != null)
				WasChanged(sender, e);
		}
	}

	/// <summary>
	/// Mutable data carrier for a key-down notification. Its public fields reach handlers exactly
	/// as received, with keyCode and shift as 16-bit values.
	/// </summary>
	public class __FeedBackInfoControl_KeyDownEvent
	{
	    public short keyCode;
	    public short shift;
	    public __FeedBackInfoControl_KeyDownEvent(short keyCode, short shift)
	    {
		    this.keyCode = keyCode;
		    this.shift = shift;
	    }
	}

	/// <summary>
	/// Handler signature used by KeyDownEvent. The same pairing of an argument class with a
	/// delegate repeats for each key and mouse event below.
	/// </summary>
	public delegate void __FeedBackInfoControl_KeyDownEventHandler(object sender, __FeedBackInfoControl_KeyDownEvent e);

	/// <summary>
	/// Carries a single keyAscii value as a short.
	/// </summary>
	public class __FeedBackInfoControl_KeyPressEvent
	{
	    public short keyAscii;
	    public __FeedBackInfoControl_KeyPressEvent(short keyAscii)
	    {
		    this.keyAscii = keyAscii;
	    }
	}

	public delegate void __FeedBackInfoControl_KeyPressEventHandler(object sender, __FeedBackInfoControl_KeyPressEvent e);

	/// <summary>
	/// Same layout as the key-down class, used for key-up notifications.
	/// </summary>
	public class __FeedBackInfoControl_KeyUpEvent
	{
	    public short keyCode;
	    public short shift;
	    public __FeedBackInfoControl_KeyUpEvent(short keyCode, short shift)
	    {
		    this.keyCode = keyCode;
		    this.shift = shift;
	    }
	}

	public delegate void __FeedBackInfoControl_KeyUpEventHandler(object sender, __FeedBackInfoControl_KeyUpEvent e);

	/// <summary>
	/// Keeps button and shift as shorts and the position as float x and y. The constructor copies
	/// them with no conversion to pixels or to WinForms MouseButtons.
	/// </summary>
	public class __FeedBackInfoControl_MouseDownEvent
	{
	    public short button;
	    public short shift;
	    public float x;
	    public float y;
	    public __FeedBackInfoControl_MouseDownEvent(short button, short shift, float x, float y)
	    {
		    this.button = button;
		    this.shift = shift;
		    this.x = x;
		    this.y = y;
	    }
	}

	public delegate void __FeedBackInfoControl_MouseDownEventHandler(object sender, __FeedBackInfoControl_MouseDownEvent e);

	/// <summary>
	/// Same fields as the mouse-down class, used for move notifications.
	/// </summary>
	public class __FeedBackInfoControl_MouseMoveEvent
	{
	    public short button;
	    public short shift;
	    public float x;
	    public float y;
	    public __FeedBackInfoControl_MouseMoveEvent(short button, short shift, float x, float y)
	    {
		    this.button = button;
		    this.shift = shift;
		    this.x = x;
		    this.y = y;
	    }
	}

	public delegate void __FeedBackInfoControl_MouseMoveEventHandler(object sender, __FeedBackInfoControl_MouseMoveEvent e);

	/// <summary>
	/// Same fields again, used for button-release notifications.
	/// </summary>
	public class __FeedBackInfoControl_MouseUpEvent
	{
	    public short button;
	    public short shift;
	    public float x;
	    public float y;
	    public __FeedBackInfoControl_MouseUpEvent(short button, short shift, float x, float y)
	    {
		    this.button = button;
		    this.shift = shift;
		    this.x = x;
		    this.y = y;
	    }
	}

	public delegate void __FeedBackInfoControl_MouseUpEventHandler(object sender, __FeedBackInfoControl_MouseUpEvent e);
}
