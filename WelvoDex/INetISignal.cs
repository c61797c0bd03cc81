/*
 * Declares the dual COM interface for reading signals: it connects, lists signal names, looks up a
 * signal's index and attributes by name, reads signal data and memory, lists signal groups and the
 * signal names in a group, saves online, and disconnects. Methods returning object hand back
 * VARIANT values, and every string argument is marshaled as a BSTR.
 */
namespace WelvoDex
{
	using System;
	using System.Runtime.InteropServices;

	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[Guid("F10E38ED-D0DC-11D3-8F99-5254AB163213")]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface INetISignal
	{
		[DispId(1)]
		object ConnectToServerApp();

		[DispId(5)]
		void ReadAllSignalName();

		[DispId(6)]
		int ReadSigAttrByName([MarshalAs(UnmanagedType.BStr), In] string wcSigName);

		/// <summary>
		/// The slice argument is marked optional and passed as a VARIANT, so a caller may leave it
		/// out.
		/// </summary>
		[DispId(7)]
		object ReadSignalData([MarshalAs(UnmanagedType.BStr), In] string pSigName, [Optional, MarshalAs(UnmanagedType.Struct), In] object varSlice);

		[DispId(9)]
		int FindSignalIndexByName([MarshalAs(UnmanagedType.BStr), In] string wcSigName);

		[DispId(10)]
		void OnLineSaveSignal();

		[DispId(11)]
		void Disconnect();

		[DispId(14)]
		object get_RemoteInstances([MarshalAs(UnmanagedType.BStr), In] string szServer);

		[DispId(16)]
		object ReadSignalMem([MarshalAs(UnmanagedType.BStr), In] string SigName);

		[DispId(17)]
		object ReadSigGrpNameList();

		[DispId(18)]
		object GetSigNamesInAGrp([MarshalAs(UnmanagedType.BStr), In] string bstrGrpName);

		[DispId(19)]
		object ReadGroupSignalMem([MarshalAs(UnmanagedType.BStr), In] string SigName);
	}
}
