/*
 * Declares the COM interop surface for driving a measurement server application from .NET. Three
 * enums give the integer codes that cross the interface: the application type, the server commands
 * and the measurement types. Three creatable classes, for commands, signals and status, are each
 * backed by a COM object, and each exposes its own ConnectToServerApp and Disconnect. Their extern
 * methods have no managed body, so every call goes through the runtime's COM wrapper, which
 * matches it by DispId. Two dispatch interfaces describe the signal and status notifications the
 * server raises, and RTServerEventsClass gathers both kinds under its own DispId numbering.
 */
namespace WelvoDex
{
	using System;
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;

	// APP类型
	public enum __MIDL___MIDL_itf_DacNICtrl_0000_0001
	{
		/// <summary>
		/// Identifies which server application is being driven. The integer value is what crosses
		/// the interface.
		/// </summary>
		APP_RTPRO = 0,
		APP_VCS = 1
	}

	// RT Pro支持的命令
	public enum __MIDL___MIDL_itf_DacNICtrl_0000_0002
	{
		/// <summary>
		/// Numbering starts at 1, so 0 is not a valid command. The values cross to the server as
		/// ENUM_SVRCMD, so existing numbers must stay as they are.
		/// </summary>
		CMD_NEWPRJ = 1,
		CMD_OPENPRJ = 2,
		CMD_CLOSEPRJ = 3,
		CMD_SAVEPRJ = 4,
		CMD_SAVEPRJAS = 5,
		CMD_SAVEASDEF = 6,
		CMD_STARTMEAS = 7,
		CMD_STOPMEAS = 8,
		CMD_ENDTEST = 9,
		CMD_ABORTTEST = 10,
		CMD_PAUSEMEAS = 11,
		CMD_CONTINUEMEAS = 12,
		CMD_STARTSOURCE = 13,
		CMD_STOPSOURCE = 14,
		CMD_NEXTFRAME = 15,
		CMD_RESETAVG = 16,
		CMD_ONLINESAVESIGNAL = 17,
		CMD_QUICKREPORT = 18,
		CMD_HOLD = 19,
		CMD_RELEASE = 20,
		CMD_STARTPREVIEW = 21,
		CMD_STOPPREVIEW = 22,
		/// <summary>
		/// The CMD_CONTROLS_ commands run without gaps from 23 to 51, after the general project and
		/// measurement commands 1 to 22, so a command appended at the end would take 52.
		/// </summary>
		CMD_CONTROLS_CONTINUESCHEDULE = 23,
		CMD_CONTROLS_PAUSESCHEDULE = 24,
		CMD_CONTROLS_DISABLEABORT = 25,
		CMD_CONTROLS_ENABLEABORT = 26,
		CMD_CONTROLS_OPENLOOP = 27,
		CMD_CONTROLS_CLOSEDLOOP = 28,
		CMD_CONTROLS_SETLEVEL = 29,
		CMD_CONTROLS_DECREASELEVEL = 30,
		CMD_CONTROLS_INCREASELEVEL = 31,
		CMD_CONTROLS_NEXTEVENT = 32,
		CMD_CONTROLS_NEXTPROFILE = 33,
		CMD_CONTROLS_SAVEHINVERSE = 34,
		CMD_CONTROLS_ONLINESAVESIGNALS = 35,
		CMD_CONTROLS_ONLINESAVESIGNALSNOW = 36,
		CMD_CONTROLS_RESETAVERAGING = 37,
		CMD_CONTROLS_TOGGLESIGN = 38,
		CMD_CONTROLS_SWEEPDOWN = 39,
		CMD_CONTROLS_SWEEPUP = 40,
		CMD_CONTROLS_SETFREQUENCY = 41,
		CMD_CONTROLS_DECREASEFREQUENCY = 42,
		CMD_CONTROLS_INCREASEFREQUENCY = 43,
		CMD_CONTROLS_SINGLEPULSE = 44,
		CMD_CONTROLS_POLARITYPOSITIVE = 45,
		CMD_CONTROLS_POLARITYNAGATIVE = 46,
		CMD_CONTROLS_SOR_TURNONOFF = 47,
		CMD_CONTROLS_ROR_TURNONOFF = 48,
		CMD_CONTROLS_PRETESTTONOMALTEST = 49,
		CMD_CONTROLS_RESTORELEVEL = 50,
		CMD_CONTROLS_SETH_RATIO = 51
	}

	// RT Pro支持的测量类型
	public enum __MIDL___MIDL_itf_DacNICtrl_0000_0003
	{
		/// <summary>
		/// The values are sent to the server as plain integers, so they must not be renumbered. The
		/// gaps are part of the code set: 14 is followed by 21, and the VCS codes start at 50.
		/// </summary>
		RT_MPS_NONE = 0,
		RT_MPS_FFT = 1,
		RT_MPS_EDR = 2,
		RT_MPS_ORDER = 3,
		RT_MPS_SWEPTSINE = 4,
		RT_MPS_STEPSINE = 5,
		RT_MPS_OCTAVE = 6,
		RT_MPS_LOGSPEC = 7,
		RT_MPS_LONGCAPT = 8,
		RT_MPS_DISKCAPT = 9,
		RT_MPS_WAVELET = 10,
		RT_MPS_MDA = 11,
		RT_MPS_DISK_THROUGHPUT = 12,
		RT_MPS_MDS = 13,
		/// <summary>
		/// The advanced variants are not contiguous with the basic ones. FFT is 1 but FFT_ADV is
		/// 21, so ranges must not be assumed when mapping between them.
		/// </summary>
		RT_MPS_FFT_ADV = 21,
		RT_MPS_EDR_ADV = 22,
		/// <summary>
		/// OCTAVE_ADV is 26 and MDA_ADV is 31, so a check such as "between 21 and 31" would also
		/// accept unused numbers such as 23 or 27.
		/// </summary>
		RT_MPS_OCTAVE_ADV = 26,
		RT_MPS_MDA_ADV = 31,
		/// <summary>
		/// Values from 50 up belong to the VCS application (APP_VCS). Values below belong to RT
		/// Pro.
		/// </summary>
		VCS_SHOCK_SYSTEM = 50,
		VCS_RANDOM_SYSTEM = 51,
		VCS_SINE_SYSTEM = 52,
		VCS_SPS_SYSTEM = 53,
		/// <summary>
		/// VCS_NONE_SYSTEM (54) is a different code from RT_MPS_NONE (0), so a "no measurement"
		/// test has to compare against the code that belongs to the active application.
		/// </summary>
		VCS_NONE_SYSTEM = 54,
		VCS_ROR_SYSTEM = 55,
		VCS_SOR_SYSTEM = 56,
		VCS_SROR_SYSTEM = 57,
		VCS_RSS_SYSTEM = 58,
		VCS_TTH_SYSTEM = 59,
		VCS_RSTD_SYSTEM = 60,
		VCS_MPS_SYSTEM = 61,
		VCS_LTH_SYSTEM = 62
	}



	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("553CD182-D242-11d3-8F99-5254AB163213")]
	[ComSourceInterfaces(typeof(WelvoDex._INetICmdEvents))]
	[ComImport()]
	public partial class NetICmdClass : INetICmd, NetICmd, _INetICmdEvents_Event
	{
		/// <summary>
		/// UnmanagedType.Struct on an object return means the server hands back a VARIANT, which
		/// arrives boxed as whatever managed type it holds, so the caller has to check its type
		/// before casting.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(2)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object ConnectToServerApp();

		/// <summary>
		/// The command crosses the interface as its integer value. The reply, like the connect
		/// result, is a VARIANT boxed into object.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(3)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object SendCommand([In, ComAliasName("WelvoDex.ENUM_SVRCMD")] ENUM_SVRCMD eCmdID);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(6)]
		public virtual extern void Disconnect();

		/// <summary>
		/// Sets two integer and two float arguments as one call, separately from SendCommand.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(8)]
		public virtual extern void SetCmdParams([In] int nInteger1, [In] int nInteger2, [In] float fFloat1, [In] float fFloat2);

		/// <summary>
		/// Unlike the connect and command calls, the hardware queries return a plain int rather
		/// than a VARIANT, so nothing needs unboxing.
		/// </summary>
		[DispId(12)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int GetHardwareType();

		[DispId(13)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int GetHardwareSN();

		/// <summary>
		/// nCmdID is a bare int, not ENUM_SVRCMD, so its values are not tied to the command enum.
		/// The message text is marshalled as a BSTR.
		/// </summary>
		[DispId(14)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void SendWebMsg([In] int nCmdID, [MarshalAs(UnmanagedType.BStr), In] string sMsg);
	}

	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("F10E38EE-D0DC-11d3-8F99-5254AB163213")]
	[ComSourceInterfaces(typeof(WelvoDex._INetISignalEvents))]
	[ComImport()]
	public partial class NetISignalClass : INetISignal, NetISignal, _INetISignalEvents_Event
	{
		/// <summary>
		/// DispIds are counted per interface. ConnectToServerApp is 1 here but 2 on NetICmdClass
		/// and 3 on NetIStatusClass, so the same name never implies the same id.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(1)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object ConnectToServerApp();

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(5)]
		public virtual extern void ReadAllSignalName();

		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int ReadSigAttrByName([MarshalAs(UnmanagedType.BStr), In] string wcSigName);

		/// <summary>
		/// varSlice is marked Optional, so a C# caller may leave it out. COM interop then passes a
		/// missing-argument VARIANT instead of a null.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		[DispId(7)]
		public virtual extern object ReadSignalData([MarshalAs(UnmanagedType.BStr), In] string pSigName, [MarshalAs(UnmanagedType.Struct), Optional, In] object varSlice);

		/// <summary>
		/// The signal is looked up by its name, which travels as a BSTR, and only an int comes
		/// back.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(9)]
		public virtual extern int FindSignalIndexByName([MarshalAs(UnmanagedType.BStr), In] string wcSigName);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(10)]
		public virtual extern void OnLineSaveSignal();

		[DispId(11)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void Disconnect();

		/// <summary>
		/// Although named like a property getter, this is declared as an ordinary method that takes
		/// the server name and returns a VARIANT.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		[DispId(14)]
		public virtual extern object get_RemoteInstances([MarshalAs(UnmanagedType.BStr), In] string szServer);

		[DispId(16)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object ReadSignalMem([MarshalAs(UnmanagedType.BStr), In] string SigName);

		/// <summary>
		/// The names returned here can be passed one at a time to GetSigNamesInAGrp as bstrGrpName
		/// to list the signals in each group.
		/// </summary>
		[return: MarshalAs(UnmanagedType.Struct)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(17)]
		public virtual extern object ReadSigGrpNameList();

		[return: MarshalAs(UnmanagedType.Struct)]
		[DispId(18)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern object GetSigNamesInAGrp([MarshalAs(UnmanagedType.BStr), In] string bstrGrpName);

		/// <summary>
		/// Shares the single-name signature of ReadSignalMem but sits at its own DispId (19 against
		/// 16), so the two cannot be swapped by changing only the name.
		/// </summary>
		[return: MarshalAs(UnmanagedType.Struct)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(19)]
		public virtual extern object ReadGroupSignalMem([MarshalAs(UnmanagedType.BStr), In] string SigName);
	}

	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ComSourceInterfaces(typeof(WelvoDex._INetIStatusEvents))]
	[Guid("1011E2E2-E484-11d3-8F99-5254AB163213")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport()]
	public partial class NetIStatusClass : INetIStatus, NetIStatus, _INetIStatusEvents_Event
	{
		/// <summary>
		/// The status object has its own connection call, separate from the command and signal
		/// objects.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(3)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object ConnectToServerApp();

		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int ReadStatus();

		/// <summary>
		/// The array comes back through the out VARIANT, while the int return value is a separate
		/// result.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(6)]
		public virtual extern int GetIntStatusArray([MarshalAs(UnmanagedType.Struct)] out object pRet);

		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int GetFloatStatusArray([MarshalAs(UnmanagedType.Struct)] out object pRet);

		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void Disconnect();

		/// <summary>
		/// Returns a VARIANT directly instead of through an out parameter. GetIStatusArray and
		/// GetFStatusArray sit at DispIds 14 and 15, apart from the out-parameter pair at 6 and 7.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(14)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object GetIStatusArray();

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		[DispId(15)]
		public virtual extern object GetFStatusArray();

		[DispId(17)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern int ReadChanStatus();

		/// <summary>
		/// nChan selects a single channel. GetAllChanStatusArray at DispId 20 returns the data for
		/// every channel in one VARIANT.
		/// </summary>
		[return: MarshalAs(UnmanagedType.Struct)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(18)]
		public virtual extern object GetChanStatusArray([In] int nChan);

		/// <summary>
		/// The length comes back through the out parameter ArrayLen, separately from the int return
		/// value.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(19)]
		public virtual extern int GetChanStatusInfo(out int ArrayLen);

		[DispId(20)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Struct)]
		public virtual extern object GetAllChanStatusArray();

		/// <summary>
		/// Channel units come back in a VARIANT, like the other array queries on this class.
		/// </summary>
		[return: MarshalAs(UnmanagedType.Struct)]
		[DispId(21)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern object ReadChanUnits();
	}

	/// <summary>
	/// Events arrive over IDispatch, so only the DispIds tie each handler to the server's
	/// notification. Method order and names do not.
	/// </summary>
	[Guid("F10E38EF-D0DC-11d3-8F99-5254AB163213")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[ComImport()]
	public interface _INetISignalEvents
	{
		/// <summary>
		/// PreserveSig means the runtime does not turn a failing return into an exception on these
		/// callbacks.
		/// </summary>
		[DispId(1), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType = MethodCodeType.Runtime)]
		void OnUpdateSignal([In] int nSigNum);

		/// <summary>
		/// Shares the nSigNum argument type with OnUpdateSignal but is raised for its own DispId 2,
		/// so the handler has to be attached to the matching event.
		/// </summary>
		[DispId(2), MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType = MethodCodeType.Runtime)]
		void OnAllocSignalReady([In] int nSigNum);

		/// <summary>
		/// Both integers are passed through unchanged. The interface gives no meaning to either
		/// one.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType = MethodCodeType.Runtime), DispId(3)]
		void OnProjectMsg([In] int nParam1, [In] int nParam2);
	}

	/// <summary>
	/// This is a separate dispatch interface from the signal events, so DispId 1 here means
	/// OnUpdateStatus, not OnUpdateSignal.
	/// </summary>
	[Guid("1011E2E3-E484-11d3-8F99-5254AB163213")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[ComImport()]
	public interface _INetIStatusEvents
	{
		/// <summary>
		/// The run status arrives as a single int, the only argument of this callback.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig, MethodCodeType = MethodCodeType.Runtime), DispId(1)]
		void OnUpdateStatus([In] int nRunStatus);
	}

	/// <summary>
	/// The DispIds here do not line up with _INetISignalEvents: 3 is OnUpdateStatus here but
	/// OnProjectMsg there. Values must not be copied between the two.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[Guid("F10E38F1-D0DC-11d3-8F99-5254AB163213")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport()]
	public class RTServerEventsClass : IRTServerEvents, RTServerEvents
	{
		/// <summary>
		/// Only the DispId ties this method to its slot, which is why its parameter can be named
		/// num here and nSigNum on the event interface.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void OnUpdateSignal([In] int num);

		/// <summary>
		/// DispId 2 matches OnAllocSignalReady on _INetISignalEvents, and that is the only DispId
		/// the two agree on beyond 1.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(2)]
		public virtual extern void OnAllocSignalReady([In] int nSigNum);

		/// <summary>
		/// The status update sits between the signal callbacks and OnProjectMsg in this numbering,
		/// which pushes OnProjectMsg to 4.
		/// </summary>
		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void OnUpdateStatus([In] int nRunStatus);

		/// <summary>
		/// OnProjectMsg takes DispId 4 here, against 3 on the signal event interface.
		/// </summary>
		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void OnProjectMsg([In] int nParam1, [In] int nParam2);
	}
}
