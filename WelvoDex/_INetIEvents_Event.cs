/*
 * Pairs each .NET event interface with its COM source interface and the provider class that the
 * runtime uses to connect handlers. The interfaces are hidden and not visible to COM because they
 * exist only for .NET callers.
 */
namespace WelvoDex
{
	using System.Runtime.InteropServices;

	/// <summary>
	/// The .NET side of each event interface: adding a handler advises one sink through the
	/// event provider.
	/// </summary>
	[ComEventInterface(typeof(_INetICmdEvents), typeof(_INetICmdEvents_EventProvider))]
	[ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
	public interface _INetICmdEvents_Event
	{
	}

	/// <summary>
	/// Three events, each matching a member of _INetISignalEvents.
	/// </summary>
	[ComEventInterface(typeof(_INetISignalEvents), typeof(_INetISignalEvents_EventProvider))]
	[ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
	public interface _INetISignalEvents_Event
	{
		event _INetISignalEvents_OnUpdateSignalEventHandler OnUpdateSignal;
		event _INetISignalEvents_OnAllocSignalReadyEventHandler OnAllocSignalReady;
		event _INetISignalEvents_OnProjectMsgEventHandler OnProjectMsg;
	}

	/// <summary>
	/// Holds the status control's single update event.
	/// </summary>
	[ComEventInterface(typeof(_INetIStatusEvents), typeof(_INetIStatusEvents_EventProvider))]
	[ComVisible(false), TypeLibType(TypeLibTypeFlags.FHidden)]
	public interface _INetIStatusEvents_Event
	{
		event _INetIStatusEvents_OnUpdateStatusEventHandler OnUpdateStatus;
	}
}
