namespace WelvoDex
{
	using System;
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
			EventProviders.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, sinkHelper => ((_INetICmdEvents_SinkHelper)sinkHelper).m_dwCookie);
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
			EventProviders.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, sinkHelper => ((_INetISignalEvents_SinkHelper)sinkHelper).m_dwCookie);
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
			EventProviders.UnadviseAll(this, ref m_ConnectionPoint, ref m_aEventSinkHelpers, sinkHelper => ((_INetIStatusEvents_SinkHelper)sinkHelper).m_dwCookie);
		}
	}

	internal static class EventProviders
	{
		/// <summary>
		/// Under the provider's lock, unadvises every sink still held and releases the
		/// connection point; nothing to do once it is released.
		/// </summary>
		internal static void UnadviseAll(object provider, ref UCOMIConnectionPoint connectionPoint, ref ArrayList sinkHelpers, Converter<object, int> cookie)
		{
			Monitor.Enter(provider);
			try
			{
				if (connectionPoint == null)
					return;
				foreach (object sinkHelper in sinkHelpers)
					connectionPoint.Unadvise(cookie(sinkHelper));
				Release(connectionPoint);
				connectionPoint = null;
				sinkHelpers = null;
			}
			finally
			{
				Monitor.Exit(provider);
			}
		}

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
