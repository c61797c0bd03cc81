/*
 * Turns each .NET subscription to a signal event into a COM connection. The first add finds the
 * connection point on the container, and every add creates a new sink helper holding one delegate,
 * advises it, and stores it with its cookie in a shared list. A remove unadvises the first sink
 * whose delegate for that event equals the given one; when that was the last sink, it releases the
 * connection point and drops the list, so the next add starts over. One list and one connection
 * serve all three events, and every add and remove locks the provider.
 */
namespace WelvoDex
{
	using System.Runtime.InteropServices;
	using System.Collections;
	using System.Threading;
    using System;

	internal sealed partial class _INetISignalEvents_EventProvider : _INetISignalEvents_Event, IDisposable
	{
		/// <summary>
		/// Set by the constructor and read only by Init to look up the connection point.
		/// </summary>
		private UCOMIConnectionPointContainer		m_ConnectionPointContainer;
		/// <summary>
		/// Holds one sink per added delegate, for any of the three events; it is null before the
		/// first add and after the last remove.
		/// </summary>
		private ArrayList							m_aEventSinkHelpers;
		/// <summary>
		/// Null exactly when the list is null, since Init sets both and the last remove clears
		/// both; an add that finds it null calls Init.
		/// </summary>
		private UCOMIConnectionPoint				m_ConnectionPoint;

		/// <summary>
		/// Replaces the list with an empty one, so it must run only while no sinks are held, or
		/// their cookies would be lost.
		/// </summary>
		private void Init()
		{
			UCOMIConnectionPoint			tmp = null;
			Guid							tmpGuid = new Guid(new byte[] { 0xef, 0x38, 0xe, 0xf1, 0xdc, 0xd0, 0xd3, 0x11, 0x8f, 0x99, 0x52, 0x54, 0xab, 0x16, 0x32, 0x13 });

			m_ConnectionPointContainer.FindConnectionPoint(ref tmpGuid, out tmp);
			m_ConnectionPoint = tmp;

			m_aEventSinkHelpers = new ArrayList();
		}

		#region _INetISignalEvents_Event Members

		public void add_OnProjectMsg(_INetISignalEvents_OnProjectMsgEventHandler NewDelegate)
		{
			// Locking the provider keeps a concurrent remove from releasing the connection point
			// between the null check and Advise.
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null) Init();

				// A fresh sink per add, so adding the same delegate twice makes two connections
				// and takes two removes.
				_INetISignalEvents_SinkHelper	EvSink = new _INetISignalEvents_SinkHelper();
				int								cookie = 0;
				// Advise registers the sink and returns the cookie that Unadvise needs later; if
				// it throws, the sink never joins the list and finally still releases the lock.
				m_ConnectionPoint.Advise(EvSink, out cookie);
				EvSink.m_dwCookie = cookie;
				EvSink.m_OnProjectMsgDelegate = NewDelegate;
				m_aEventSinkHelpers.Add(EvSink);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		public void remove_OnProjectMsg(_INetISignalEvents_OnProjectMsgEventHandler OldDelegate)
		{
			Monitor.Enter(this);
			try
			{
				// Nothing was added yet, or the last sink is already gone, so there is nothing to
				// unadvise.
				if (m_aEventSinkHelpers == null) return;
				// count is read before RemoveAt, so count == 1 below means the list has just
				// become empty.
				int				count = m_aEventSinkHelpers.Count;
				for (int i = 0; i < count; i++)
				{
					_INetISignalEvents_SinkHelper	sinkHelper = (_INetISignalEvents_SinkHelper)m_aEventSinkHelpers[i];
					// Sinks made for the other two events have this field null and are skipped;
					// delegate Equals compares target and method, so an equal delegate built anew
					// still finds its sink.
					if ((sinkHelper.m_OnProjectMsgDelegate != null) && (sinkHelper.m_OnProjectMsgDelegate.Equals(OldDelegate)))
					{
						// Removing by index and then breaking at once keeps the loop from reading
						// past the shortened list.
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
						// Example: with sinks for OnProjectMsg and OnUpdateSignal, count is 2, so
						// removing one keeps the connection; removing the other sees count 1,
						// passes the point to EventProviders.Release and nulls both fields.
						if (count == 1)
						{
							EventProviders.Release(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		public void add_OnAllocSignalReady(_INetISignalEvents_OnAllocSignalReadyEventHandler NewDelegate)
		{
			Monitor.Enter(this);
			try
			{
				// Same path as add_OnProjectMsg; only the delegate field set on the new sink
				// differs.
				if (m_ConnectionPoint == null) Init();

				_INetISignalEvents_SinkHelper	EvSink = new _INetISignalEvents_SinkHelper();
				int								cookie = 0;
				m_ConnectionPoint.Advise(EvSink, out cookie);
				EvSink.m_dwCookie = cookie;
				EvSink.m_OnAllocSignalReadyDelegate = NewDelegate;
				m_aEventSinkHelpers.Add(EvSink);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// After the final removal the list is null, so another remove before the next add changes
		/// nothing.
		/// </summary>
		public void remove_OnAllocSignalReady(_INetISignalEvents_OnAllocSignalReadyEventHandler OldDelegate)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers == null) return;
				int				count = m_aEventSinkHelpers.Count;
				for (int i = 0; i < count; i++)
				{
					_INetISignalEvents_SinkHelper	sinkHelper = (_INetISignalEvents_SinkHelper)m_aEventSinkHelpers[i];
					// Only m_OnAllocSignalReadyDelegate is compared, so sinks added for the other
					// events never match here.
					if ((sinkHelper.m_OnAllocSignalReadyDelegate != null) && (sinkHelper.m_OnAllocSignalReadyDelegate.Equals(OldDelegate)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
						if (count == 1)
						{
							EventProviders.Release(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		public void add_OnUpdateSignal(_INetISignalEvents_OnUpdateSignalEventHandler NewDelegate)
		{
			Monitor.Enter(this);
			try
			{
				// A handler added here lives in m_OnUpdateSignalDelegate, and only
				// remove_OnUpdateSignal with an equal delegate takes its sink out.
				if (m_ConnectionPoint == null) Init();

				_INetISignalEvents_SinkHelper	EvSink = new _INetISignalEvents_SinkHelper();
				int								cookie = 0;
				m_ConnectionPoint.Advise(EvSink, out cookie);
				EvSink.m_dwCookie = cookie;
				EvSink.m_OnUpdateSignalDelegate = NewDelegate;
				m_aEventSinkHelpers.Add(EvSink);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		public void remove_OnUpdateSignal(_INetISignalEvents_OnUpdateSignalEventHandler OldDelegate)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers == null) return;
				int				count = m_aEventSinkHelpers.Count;
				for (int i = 0; i < count; i++)
				{
					_INetISignalEvents_SinkHelper	sinkHelper = (_INetISignalEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((sinkHelper.m_OnUpdateSignalDelegate != null) && (sinkHelper.m_OnUpdateSignalDelegate.Equals(OldDelegate)))
					{
						m_aEventSinkHelpers.RemoveAt(i);
						m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
						if (count == 1)
						{
							EventProviders.Release(m_ConnectionPoint);
							m_ConnectionPoint = null;
							m_aEventSinkHelpers = null;
						}
						break;
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
		#endregion

		#region IDisposable Members

		/// <summary>
		/// The cast throws at once if container lacks UCOMIConnectionPointContainer; no connection
		/// is made until the first add.
		/// </summary>
		public _INetISignalEvents_EventProvider(object container)
		{
			this.m_ConnectionPointContainer = (UCOMIConnectionPointContainer)container;
		}
	
		/// <summary>
		/// Finalize is called directly, and GC.SuppressFinalize then keeps the runtime from calling
		/// it a second time.
		/// </summary>
		public void Dispose()
		{
			Finalize();
			GC.SuppressFinalize(this);
		}
		#endregion
	}
}
