/*
 * Declares the dual COM interface for reading run and channel status as integer and float arrays,
 * per-channel arrays and channel units, between connecting and disconnecting.
 */
namespace WelvoDex
{
	using System;
	using System.Runtime.InteropServices;

	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[Guid("1011E2E1-E484-11D3-8F99-5254AB163213")]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface INetIStatus
	{
		[DispId(3)]
		object ConnectToServerApp();

		[DispId(5)]
		int ReadStatus();

		/// <summary>
		/// This method and GetFloatStatusArray return an int and hand the array back through an out
		/// VARIANT, while GetIStatusArray and GetFStatusArray return it directly.
		/// </summary>
		[DispId(6)]
		int GetIntStatusArray([MarshalAs(UnmanagedType.Struct), Out] out object pRet);

		[DispId(7)]
		int GetFloatStatusArray([MarshalAs(UnmanagedType.Struct), Out] out object pRet);

		[DispId(8)]
		void Disconnect();

		[DispId(14)]
		object GetIStatusArray();

		[DispId(15)]
		object GetFStatusArray();

		[DispId(17)]
		int ReadChanStatus();

		[DispId(18)]
		object GetChanStatusArray([In] int nChan);

		[DispId(19)]
		int GetChanStatusInfo(out int ArrayLen);

		[DispId(20)]
		object GetAllChanStatusArray();

		[DispId(21)]
		object ReadChanUnits();
	}
}
