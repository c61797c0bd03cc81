/*
 * Declares a dual COM interface of four callbacks that pass integers; the same names and
 * signatures appear on the signal and status sink helpers, which forward each call to a delegate.
 */
namespace WelvoDex
{
	using System;
	using System.Runtime.InteropServices;

	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
	[Guid("675106C0-C83D-11D3-8F99-5254AB163213")]
	[InterfaceType(ComInterfaceType.InterfaceIsDual)]
	public interface IRTServerEvents
	{
		[DispId(1)]
		void OnUpdateSignal([In] int num);

		[DispId(2)]
		void OnAllocSignalReady([In] int nSigNum);

		[DispId(3)]
		void OnUpdateStatus([In] int nRunStatus);

		[DispId(4)]
		void OnProjectMsg([In] int nParam1, [In] int nParam2);
	}
}
