// Stand-in for an ActiveX control's event source (outside code that can't be had here): a connection-point container that advises sinks by cookie and raises events to them.
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

/// <summary>
/// Holds one connection point for each outgoing (event) interface it is made with, as a control
/// does; FindConnectionPoint refuses any other interface, as a control does.
/// </summary>
public class ConnectionPointControl : IConnectionPointContainer
{
	const int CONNECT_E_NOCONNECTION = unchecked((int)0x80040200);
	const int CONNECT_E_CANNOTCONNECT = unchecked((int)0x80040202);

	readonly Dictionary<Guid, ConnectionPoint> points = new Dictionary<Guid, ConnectionPoint>();

	public ConnectionPointControl(params Type[] eventInterfaces)
	{
		foreach (Type eventInterface in eventInterfaces)
			points[eventInterface.GUID] = new ConnectionPoint(this, eventInterface);
	}

	public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
	{
		ConnectionPoint point;
		if (!points.TryGetValue(riid, out point))
			throw new COMException("The control has no such event interface.", CONNECT_E_NOCONNECTION);
		ppCP = point;
	}

	public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
	{
		throw new NotImplementedException();
	}

	/// <summary>
	/// Raises an event of interface T: calls it on each sink advised for T, in the order they were
	/// advised. A sink unadvised meanwhile is still called this once, as the list is taken first.
	/// </summary>
	public void Raise<T>(Action<T> fire)
	{
		foreach (object sink in new List<object>(points[typeof(T).GUID].Sinks.Values))
			fire((T)sink);
	}

	/// <summary>
	/// How many sinks are advised for interface T.
	/// </summary>
	public int Advised<T>()
	{
		return points[typeof(T).GUID].Sinks.Count;
	}

	class ConnectionPoint : IConnectionPoint
	{
		readonly ConnectionPointControl container;
		readonly Type eventInterface;
		int lastCookie;
		internal readonly SortedDictionary<int, object> Sinks = new SortedDictionary<int, object>();

		internal ConnectionPoint(ConnectionPointControl container, Type eventInterface)
		{
			this.container = container;
			this.eventInterface = eventInterface;
		}

		public void GetConnectionInterface(out Guid pIID)
		{
			pIID = eventInterface.GUID;
		}

		public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC)
		{
			ppCPC = container;
		}

		/// <summary>
		/// A sink must implement the event interface; each one gets a new cookie.
		/// </summary>
		public void Advise(object pUnkSink, out int pdwCookie)
		{
			if (!eventInterface.IsInstanceOfType(pUnkSink))
				throw new COMException("The sink does not implement the event interface.", CONNECT_E_CANNOTCONNECT);
			pdwCookie = ++lastCookie;
			Sinks.Add(pdwCookie, pUnkSink);
		}

		public void Unadvise(int dwCookie)
		{
			if (!Sinks.Remove(dwCookie))
				throw new COMException("No sink is advised with this cookie.", CONNECT_E_NOCONNECTION);
		}

		public void EnumConnections(out IEnumConnections ppEnum)
		{
			throw new NotImplementedException();
		}
	}
}
