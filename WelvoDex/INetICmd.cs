/*
 * Declares a dual COM interface, identified by its Guid and called by DispId when dispatched, for
 * connecting, sending an ENUM_SVRCMD command, setting two integer and two float command
 * parameters, reading the hardware type and serial number, sending a BSTR message with an integer
 * id, and disconnecting.
 */
namespace WelvoDex
{
	using System;
	using System.Runtime.InteropServices;

	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[Guid("553CD181-D242-11D3-8F99-5254AB163213")]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface INetICmd
	{
		[DispId(2)]
		object ConnectToServerApp();

		[DispId(3)]
		object SendCommand([In, ComAliasName("WelvoDex.ENUM_SVRCMD")] ENUM_SVRCMD eCmdID);

		[DispId(6)]
		void Disconnect();

		[DispId(8)]
		void SetCmdParams([In] int nInteger1, [In] int nInteger2, [In] float fFloat1, [In] float fFloat2);

		[DispId(12)]
		int GetHardwareType();

		[DispId(13)]
		int GetHardwareSN();

		[DispId(14)]
		void SendWebMsg([In] int nCmdID, [MarshalAs(UnmanagedType.BStr), In] string sMsg);
	}
}
