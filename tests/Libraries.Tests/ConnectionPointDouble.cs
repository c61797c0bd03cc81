/*
 * Stands in for a COM connection point container. Every lookup returns this same object, which
 * records interface IDs, hands out cookies, and keeps advised sinks in one dictionary that Raise
 * replays to.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;

namespace Libraries.Tests
{
	/// <summary>
	/// A container that is its own connection point: it records lookups, Advise and Unadvise.
	/// </summary>
	internal class ConnectionPointDouble : UCOMIConnectionPointContainer, UCOMIConnectionPoint
	{
		internal readonly List<Guid> Finds = new List<Guid>();
		internal readonly Dictionary<int, object> Sinks = new Dictionary<int, object>();
		internal readonly List<int> Unadvised = new List<int>();
		private int nLastCookie;

		internal void Raise<T>(Action<T> call)
		{
			// ToList takes a snapshot, so a sink that unadvises during the call does not break the
			// loop; OfType keeps only sinks of the raised interface.
			foreach (T sink in Sinks.Values.OfType<T>().ToList())
				call(sink);
		}

		public void FindConnectionPoint(ref Guid riid, out UCOMIConnectionPoint ppCP)
		{
			Finds.Add(riid);
			ppCP = this;
		}

		public void Advise(object pUnkSink, out int pdwCookie)
		{
			// Cookies start at 1 and only grow, so a test can predict them from the order of
			// Advise calls.
			pdwCookie = ++nLastCookie;
			Sinks.Add(pdwCookie, pUnkSink);
		}

		public void Unadvise(int dwCookie)
		{
			Sinks.Remove(dwCookie);
			Unadvised.Add(dwCookie);
		}

		public void EnumConnectionPoints(out UCOMIEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
		public void GetConnectionInterface(out Guid pIID) { throw new NotSupportedException(); }
		public void GetConnectionPointContainer(out UCOMIConnectionPointContainer ppCPC) { throw new NotSupportedException(); }
		public void EnumConnections(out UCOMIEnumConnections ppEnum) { throw new NotSupportedException(); }
	}
}
