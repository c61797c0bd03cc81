/*
 * Provides the fake DAC objects that the Ax wrappers connect to, one per interface, each tagged
 * with the matching wrapper ProgId. The shared base records the connect arguments, counts
 * disconnects and logs calls. Its constructor publishes each new instance in the static Last, so a
 * test can pick up the object a wrapper just created. The signal and status doubles expose the
 * events and a Raise method that fires them synchronously, and their other members throw
 * NotSupportedException.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using WelvoDex;

namespace Libraries.Tests
{
	/// <summary>
	/// The DAC objects CreateObject finds by ProgId; Last is the one made last.
	/// </summary>
	public abstract class DacDouble
	{
		/// <summary>
		/// Static and overwritten by every constructor, so it identifies only the most recent
		/// instance; read it right after the call that creates one.
		/// </summary>
		internal static DacDouble Last;
		internal readonly List<string> Calls = new List<string>();
		internal string Connected;
		internal int nDisconnects;

		protected DacDouble() { Last = this; }

		public string AppComputerIP { get; set; }
		public APP_TYPE ApplicationType { get; set; }

		public object ConnectToServerApp()
		{
			Connected = AppComputerIP + " " + ApplicationType;
			return 1;
		}

		/// <summary>
		/// Counts calls so a test can see whether a wrapper forwarded a disconnect more than once.
		/// </summary>
		public void Disconnect() { nDisconnects++; }

		/// <summary>
		/// Records the call and answers with the number of calls so far.
		/// </summary>
		protected int Call(string call)
		{
			Calls.Add(call);
			return Calls.Count;
		}
	}

	[ProgId(AxWelvoDex.AxNetICmd.ProgId)]
	public class NetICmdDouble : DacDouble, NetICmd
	{
		/// <summary>
		/// Fixed at 1 whatever the connection, so a wrapper that reports 0 is not reading it from
		/// this object.
		/// </summary>
		public int IsConnected { get { return 1; } }
		public ENUM_PRJMODE ProjectType { get { throw new NotSupportedException(); } }
		public object SendCommand(ENUM_SVRCMD eCmdID) { return Call("SendCommand " + eCmdID); }
		public void SetCmdParams(int nInteger1, int nInteger2, float fFloat1, float fFloat2) { throw new NotSupportedException(); }
		public int GetHardwareType() { throw new NotSupportedException(); }
		public int GetHardwareSN() { return Call("GetHardwareSN"); }
		public void SendWebMsg(int nCmdID, string sMsg) { Call("SendWebMsg " + nCmdID + " " + sMsg); }
	}

	[ProgId(AxWelvoDex.AxNetISignal.ProgId)]
	public class NetISignalDouble : DacDouble, NetISignal
	{
		public event _INetISignalEvents_OnUpdateSignalEventHandler OnUpdateSignal;
		public event _INetISignalEvents_OnAllocSignalReadyEventHandler OnAllocSignalReady;
		public event _INetISignalEvents_OnProjectMsgEventHandler OnProjectMsg;

		internal void Raise(int num, int nSigNum, int nParam1, int nParam2)
		{
			// Each event fires only when it has a handler, in the order update, alloc, message,
			// with num, nSigNum and the parameter pair respectively.
			if (OnUpdateSignal != null)
				OnUpdateSignal(num);
			if (OnAllocSignalReady != null)
				OnAllocSignalReady(nSigNum);
			if (OnProjectMsg != null)
				OnProjectMsg(nParam1, nParam2);
		}

		public int SignalCount { get { throw new NotSupportedException(); } }
		public Signal get_Signals(int index) { throw new NotSupportedException(); }
		public void ReadAllSignalName() { throw new NotSupportedException(); }
		public int ReadSigAttrByName(string wcSigName) { throw new NotSupportedException(); }
		public object ReadSignalData(string pSigName, object varSlice) { throw new NotSupportedException(); }
		public int FindSignalIndexByName(string wcSigName) { throw new NotSupportedException(); }
		public void OnLineSaveSignal() { throw new NotSupportedException(); }
		public object get_RemoteInstances(string szServer) { throw new NotSupportedException(); }
		public object ReadSignalMem(string SigName) { throw new NotSupportedException(); }
		public object ReadSigGrpNameList() { throw new NotSupportedException(); }
		public object GetSigNamesInAGrp(string bstrGrpName) { throw new NotSupportedException(); }
		public object ReadGroupSignalMem(string SigName) { throw new NotSupportedException(); }
	}

	[ProgId(AxWelvoDex.AxNetIStatus.ProgId)]
	public class NetIStatusDouble : DacDouble, NetIStatus
	{
		public event _INetIStatusEvents_OnUpdateStatusEventHandler OnUpdateStatus;

		internal void Raise(int nRunStatus)
		{
			if (OnUpdateStatus != null)
				OnUpdateStatus(nRunStatus);
		}

		public int GetIntStatusArray(out object pRet)
		{
			// Fills the out value with a two-item array and returns its length, 2.
			pRet = new int[] { 1, 2 };
			return 2;
		}

		public int Frames { get { throw new NotSupportedException(); } }
		public int ReadStatus() { throw new NotSupportedException(); }
		public int GetFloatStatusArray(out object pRet) { throw new NotSupportedException(); }
		public object GetIStatusArray() { throw new NotSupportedException(); }
		public object GetFStatusArray() { throw new NotSupportedException(); }
		public int ReadChanStatus() { throw new NotSupportedException(); }
		public object GetChanStatusArray(int nChan) { throw new NotSupportedException(); }
		public int GetChanStatusInfo(out int ArrayLen) { throw new NotSupportedException(); }
		public object GetAllChanStatusArray() { throw new NotSupportedException(); }
		public object ReadChanUnits() { throw new NotSupportedException(); }
	}
}
