/*
 * Declares the COM interop view of three controls and a server events interface. Each public
 * interface joins a control's dual interface with its .NET event interface, and CoClass lets the
 * interface be created with new, which builds the named class. The partial classes declare extern
 * members whose bodies the runtime supplies, forwarding each call to the COM object through its
 * dispatch ID. Each DispId must match the control's type library.
 */
namespace WelvoDex
{
	using System;
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;

	/// <summary>
	/// The coclass interfaces: each control's dual interface, the members it adds as a control
	/// and its events.
	/// </summary>
	[ComImport, Guid("553CD181-D242-11D3-8F99-5254AB163213"), CoClass(typeof(NetICmdClass))]
	public interface NetICmd : INetICmd, _INetICmdEvents_Event
	{
		/// <summary>
		/// Dispatch IDs differ between the controls for the same property; AppComputerIP is 1 here
		/// but 2 on NetISignal, so they cannot be copied between interfaces.
		/// </summary>
		[DispId(1)]
		string AppComputerIP { get; set; }

		[DispId(4)]
		APP_TYPE ApplicationType { get; set; }

		[DispId(5)]
		int IsConnected { get; }

		[DispId(7)]
		ENUM_PRJMODE ProjectType { get; }
	}

	[ComImport, Guid("F10E38ED-D0DC-11D3-8F99-5254AB163213"), CoClass(typeof(NetISignalClass))]
	public interface NetISignal : INetISignal, _INetISignalEvents_Event
	{
		[DispId(2)]
		string AppComputerIP { get; set; }

		[DispId(3)]
		APP_TYPE ApplicationType { get; set; }

		[DispId(4)]
		int SignalCount { get; }

		/// <summary>
		/// The indexed property Signals(index).
		/// </summary>
		[DispId(8)]
		Signal get_Signals([In] int index);
	}

	[ComImport, Guid("1011E2E1-E484-11D3-8F99-5254AB163213"), CoClass(typeof(NetIStatusClass))]
	public interface NetIStatus : INetIStatus, _INetIStatusEvents_Event
	{
		[DispId(1)]
		string AppComputerIP { get; set; }

		[DispId(2)]
		APP_TYPE ApplicationType { get; set; }

		[DispId(4)]
		int Frames { get; }
	}

	/// <summary>
	/// Adds no members of its own to IRTServerEvents.
	/// </summary>
	[ComImport, Guid("675106C0-C83D-11D3-8F99-5254AB163213"), CoClass(typeof(RTServerEventsClass))]
	public interface RTServerEvents : IRTServerEvents
	{
	}

	public partial class NetICmdClass
	{
		/// <summary>
		/// InternalCall with MethodCodeType.Runtime means there is no managed body; the runtime's
		/// COM interop carries out the call.
		/// </summary>
		[DispId(1)]
		public virtual extern string AppComputerIP { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

		[DispId(4)]
		public virtual extern APP_TYPE ApplicationType { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

		[DispId(5)]
		public virtual extern int IsConnected { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; }

		[DispId(7)]
		public virtual extern ENUM_PRJMODE ProjectType { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; }
	}

	public partial class NetISignalClass
	{
		[DispId(2)]
		public virtual extern string AppComputerIP { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

		[DispId(3)]
		public virtual extern APP_TYPE ApplicationType { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

		[DispId(4)]
		public virtual extern int SignalCount { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; }

		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern Signal get_Signals([In] int index);

		/// <summary>
		/// The runtime routes adding and removing these extern events through the event provider
		/// named by the event interface.
		/// </summary>
		public virtual extern event _INetISignalEvents_OnUpdateSignalEventHandler OnUpdateSignal;
		public virtual extern event _INetISignalEvents_OnAllocSignalReadyEventHandler OnAllocSignalReady;
		public virtual extern event _INetISignalEvents_OnProjectMsgEventHandler OnProjectMsg;
	}

	public partial class NetIStatusClass
	{
		[DispId(1)]
		public virtual extern string AppComputerIP { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

		[DispId(2)]
		public virtual extern APP_TYPE ApplicationType { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] set; }

		[DispId(4)]
		public virtual extern int Frames { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)] get; }

		public virtual extern event _INetIStatusEvents_OnUpdateStatusEventHandler OnUpdateStatus;
	}
}
