/*
 * Connects .NET handlers to the status update event. The first add looks up the connection point,
 * and each add advises a new sink holding one delegate and keeps it in a list. Removing the last
 * sink releases the connection point, so a later add finds it again. Add and remove both lock the
 * provider instance.
 */
namespace WelvoDex
{
	using System.Runtime.InteropServices;
	using System.Collections;
	using System.Threading;
    using System;

	internal sealed partial class _INetIStatusEvents_EventProvider : _INetIStatusEvents_Event, IDisposable
	{
		private UCOMIConnectionPointContainer		m_ConnectionPointContainer;
		private ArrayList							m_aEventSinkHelpers;
		private UCOMIConnectionPoint				m_ConnectionPoint;

		/// <summary>
		/// Replaces the sink list with an empty one, so it runs only while the connection point is
		/// null and no sinks are held.
		/// </summary>
		private void Init()
		{
			UCOMIConnectionPoint			tmp = null;
			Guid							tmpGuid = new Guid(new byte[] { 0xe3, 0xe2, 0x11, 0x10, 0x84, 0xe4, 0xd3, 0x11, 0x8f, 0x99, 0x52, 0x54, 0xab, 0x16, 0x32, 0x13 });

			m_ConnectionPointContainer.FindConnectionPoint(ref tmpGuid, out tmp);
			m_ConnectionPoint = tmp;

			m_aEventSinkHelpers = new ArrayList();
		}

		#region _INetIStatusEvents_Event Members

		public void add_OnUpdateStatus(_INetIStatusEvents_OnUpdateStatusEventHandler NewDelegate)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null) Init();

				// One sink per add: adding the same handler twice advises two sinks and takes two
				// removes.
				_INetIStatusEvents_SinkHelper	EvSink = new _INetIStatusEvents_SinkHelper();
				int								cookie = 0;
				m_ConnectionPoint.Advise(EvSink, out cookie);
				EvSink.m_dwCookie = cookie;
				EvSink.m_OnUpdateStatusDelegate = NewDelegate;
				m_aEventSinkHelpers.Add(EvSink);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Removes only the first sink whose delegate equals the given one; a delegate that was
		/// never added, or any with no sink left, changes nothing.
		/// </summary>
		public void remove_OnUpdateStatus(_INetIStatusEvents_OnUpdateStatusEventHandler OldDelegate)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers == null) return;
				// Read before RemoveAt, so count 1 means the removed sink was the last; for
				// example, one handler added and then removed releases the connection.
				int				count = m_aEventSinkHelpers.Count;
				for (int i = 0; i < count; i++)
				{
					_INetIStatusEvents_SinkHelper	sinkHelper = (_INetIStatusEvents_SinkHelper)m_aEventSinkHelpers[i];
					if ((sinkHelper.m_OnUpdateStatusDelegate != null) && (sinkHelper.m_OnUpdateStatusDelegate.Equals(OldDelegate)))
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

		public _INetIStatusEvents_EventProvider(object container)
		{
			this.m_ConnectionPointContainer = (UCOMIConnectionPointContainer)container;
		}
	
		/// <summary>
		/// Finalize is called directly, and SuppressFinalize keeps the runtime from calling it
		/// again.
		/// </summary>
		public void Dispose()
		{
			Finalize();
			GC.SuppressFinalize(this);
		}
		#endregion
	}
}
