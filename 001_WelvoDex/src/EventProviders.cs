namespace WelvoDex
{
	using System.Collections;
	using System.Runtime.InteropServices;
	using System.Threading;

	/// <summary>
	/// The events of each provider pass to its add and remove methods; Finalize unadvises every
	/// sink still held and releases the connection point.
	/// </summary>
	internal sealed partial class _INetICmdEvents_EventProvider
	{
		public void Finalize()
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
					return;
				foreach (_INetICmdEvents_SinkHelper sinkHelper in m_aEventSinkHelpers)
					m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
				EventProviders.Release(m_ConnectionPoint);
				m_ConnectionPoint = null;
				m_aEventSinkHelpers = null;
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
	}

	internal sealed partial class _INetISignalEvents_EventProvider
	{
		event _INetISignalEvents_OnUpdateSignalEventHandler _INetISignalEvents_Event.OnUpdateSignal
		{
			add { add_OnUpdateSignal(value); }
			remove { remove_OnUpdateSignal(value); }
		}

		event _INetISignalEvents_OnAllocSignalReadyEventHandler _INetISignalEvents_Event.OnAllocSignalReady
		{
			add { add_OnAllocSignalReady(value); }
			remove { remove_OnAllocSignalReady(value); }
		}

		event _INetISignalEvents_OnProjectMsgEventHandler _INetISignalEvents_Event.OnProjectMsg
		{
			add { add_OnProjectMsg(value); }
			remove { remove_OnProjectMsg(value); }
		}

		public void Finalize()
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
					return;
				foreach (_INetISignalEvents_SinkHelper sinkHelper in m_aEventSinkHelpers)
					m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
				EventProviders.Release(m_ConnectionPoint);
				m_ConnectionPoint = null;
				m_aEventSinkHelpers = null;
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
	}

	internal sealed partial class _INetIStatusEvents_EventProvider
	{
		event _INetIStatusEvents_OnUpdateStatusEventHandler _INetIStatusEvents_Event.OnUpdateStatus
		{
			add { add_OnUpdateStatus(value); }
			remove { remove_OnUpdateStatus(value); }
		}

		public void Finalize()
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
					return;
				foreach (_INetIStatusEvents_SinkHelper sinkHelper in m_aEventSinkHelpers)
					m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
				EventProviders.Release(m_ConnectionPoint);
				m_ConnectionPoint = null;
				m_aEventSinkHelpers = null;
			}
			finally
			{
				Monitor.Exit(this);
			}
		}
	}

	internal static class EventProviders
	{
		/// <summary>
		/// Releases a connection point that is a COM object; a managed one is only let go.
		/// </summary>
		internal static void Release(object connectionPoint)
		{
			if (Marshal.IsComObject(connectionPoint))
				Marshal.ReleaseComObject(connectionPoint);
		}
	}
}
