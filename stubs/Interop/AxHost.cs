// Stand-in for Windows' ActiveX hosting (System.Windows.Forms.AxHost, outside code that can't run here): hosts the managed control whose [Guid] is the class id.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Windows.Forms;

/// <summary>
/// Base of the Ax… wrappers. It creates the control at EndInit (or, without one, when its window is
/// made), shows it filling the host, hands it out through GetOcx and then runs the wrapper's
/// AttachInterfaces and CreateSink; DetachSink runs when the host is disposed. OcxState is kept as
/// given: the control starts from its own defaults.
/// </summary>
public abstract class AxHost : Control, ISupportInitialize
{
	private static readonly Dictionary<Guid, Type> classes = new Dictionary<Guid, Type>();
	private readonly Guid clsid;
	private object instance;

	protected AxHost(string clsid)
	{
		this.clsid = new Guid(clsid);
	}

	[Browsable(false)]
	[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
	public System.Windows.Forms.AxHost.State OcxState { get; set; }

	public void BeginInit()
	{
	}

	public void EndInit()
	{
		CreateOcx();
	}

	public object GetOcx()
	{
		return instance;
	}

	protected bool PropsValid()
	{
		return instance != null;
	}

	protected virtual void AttachInterfaces()
	{
	}

	protected virtual void CreateSink()
	{
	}

	protected virtual void DetachSink()
	{
	}

	protected override void OnHandleCreated(EventArgs e)
	{
		CreateOcx();
		base.OnHandleCreated(e);
	}

	protected override void Dispose(bool disposing)
	{
		if (disposing && instance != null)
			DetachSink();
		base.Dispose(disposing);
	}

	private void CreateOcx()
	{
		if (instance != null)
			return;
		Control control = (Control)Activator.CreateInstance(FindClass());
		control.Dock = DockStyle.Fill;
		instance = control;
		AttachInterfaces();
		Controls.Add(control);
		CreateSink();
	}

	/// <summary>
	/// The control class with this class id, from the loaded assemblies or those the wrapper's
	/// assembly references.
	/// </summary>
	private Type FindClass()
	{
		lock (classes)
		{
			Type found;
			if (classes.TryGetValue(clsid, out found))
				return found;
			List<Assembly> assemblies = new List<Assembly>();
			foreach (AssemblyName name in GetType().Assembly.GetReferencedAssemblies())
				assemblies.Add(Assembly.Load(name));
			assemblies.AddRange(AppDomain.CurrentDomain.GetAssemblies());
			foreach (Assembly assembly in assemblies)
			{
				if (assembly.IsDynamic)
					continue;
				Type[] types;
				try
				{
					types = assembly.GetTypes();
				}
				catch (ReflectionTypeLoadException e)
				{
					types = e.Types;
				}
				foreach (Type type in types)
				{
					if (type != null && type.IsClass && !type.IsAbstract && typeof(Control).IsAssignableFrom(type) && type.IsDefined(typeof(GuidAttribute), false) && type.GUID == clsid)
					{
						classes[clsid] = type;
						return type;
					}
				}
			}
		}
		throw new COMException("Class not registered: {" + clsid + "}", unchecked((int)0x80040154));
	}

	protected static object GetIFontFromFont(Font font)
	{
		return font == null ? null : new OleFont(font);
	}

	protected static Font GetFontFromIFont(object font)
	{
		stdole.Font ole = font as stdole.Font;
		if (ole == null)
			return null;
		FontStyle style = (ole.Bold ? FontStyle.Bold : 0) | (ole.Italic ? FontStyle.Italic : 0) | (ole.Underline ? FontStyle.Underline : 0) | (ole.Strikethrough ? FontStyle.Strikeout : 0);
		return new Font(ole.Name, (float)ole.Size, style, GraphicsUnit.Point, (byte)ole.Charset);
	}

	[AttributeUsage(AttributeTargets.Class, Inherited = false)]
	public sealed class ClsidAttribute : Attribute
	{
		private readonly string value;

		public ClsidAttribute(string clsid)
		{
			value = clsid;
		}

		public string Value
		{
			get { return value; }
		}
	}

	public enum ActiveXInvokeKind
	{
		MethodInvoke,
		PropertyGet,
		PropertySet
	}

	public class InvalidActiveXStateException : Exception
	{
		public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
			: base("The control is not created yet: " + kind + " " + name + " can't be done.")
		{
		}
	}

	/// <summary>
	/// Connects a sink to the source's connection point for the event interface until Disconnect.
	/// </summary>
	public class ConnectionPointCookie
	{
		private IConnectionPoint connectionPoint;
		private int cookie;

		public ConnectionPointCookie(object source, object sink, Type eventInterface)
		{
			Guid iid = eventInterface.GUID;
			((IConnectionPointContainer)source).FindConnectionPoint(ref iid, out connectionPoint);
			connectionPoint.Advise(sink, out cookie);
		}

		public void Disconnect()
		{
			if (connectionPoint == null)
				return;
			connectionPoint.Unadvise(cookie);
			connectionPoint = null;
		}
	}

	/// <summary>
	/// A font in the form a control takes it.
	/// </summary>
	private sealed class OleFont : stdole.StdFont
	{
		internal OleFont(Font font)
		{
			Name = font.Name;
			Size = (decimal)font.SizeInPoints;
			Bold = font.Bold;
			Italic = font.Italic;
			Underline = font.Underline;
			Strikethrough = font.Strikeout;
			Weight = (short)(font.Bold ? 700 : 400);
			Charset = font.GdiCharSet;
		}

		public string Name { get; set; }
		public decimal Size { get; set; }
		public bool Bold { get; set; }
		public bool Italic { get; set; }
		public bool Underline { get; set; }
		public bool Strikethrough { get; set; }
		public short Weight { get; set; }
		public short Charset { get; set; }
#pragma warning disable 67
		public event stdole.FontEvents_FontChangedEventHandler FontChanged;
#pragma warning restore 67
	}
}
