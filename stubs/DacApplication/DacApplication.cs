// Stand-in for the DAC application and its three COM controls (NetICmd, NetISignal, NetIStatus),
// which can't be had here. CreateObject finds each class below by the ProgId the AxWelvoDex
// wrappers ask for; all three share one simulated application: two input channels whose
// signals, spectra, status and channel status are computed from its clock. It prints each
// command and web message it receives and raises the controls' events on the thread that
// connected, as a COM STA server does.
using System;
using System.Diagnostics;
using System.Net;
using System.Runtime.InteropServices;
using System.Threading;
using WelvoDex;

namespace DacApplication
{
	/// <summary>
	/// The simulated application: channel n carries a sine of 10*n Hz sampled at 1024 Hz.
	/// </summary>
	internal static class SimulatedApplication
	{
		private const int nBlockSize = 256;
		private const float fSampleRate = 1024f;
		private static readonly string[] strGroups = { "Time", "Spectrum" };
		private static readonly string[][] strGroupSignals = { new string[] { "input1(t)", "input2(t)" }, new string[] { "APS1(f)", "APS2(f)" } };
		private static readonly Stopwatch clock = Stopwatch.StartNew();
		private static bool bMeasuring;
		private static int nFrames;

		internal static event Action<ENUM_SVRCMD> CommandDone;

		internal static string[] Groups { get { return strGroups; } }
		internal static int RunStatus { get { return bMeasuring ? 1 : 0; } }
		internal static int Frames { get { return nFrames; } }

		internal static string[] SignalsInGroup(string strGroup)
		{
			int nGroup = Array.IndexOf(strGroups, strGroup);
			return (nGroup < 0) ? null : strGroupSignals[nGroup];
		}

		internal static string[] AllSignals()
		{
			string[] all = new string[strGroupSignals[0].Length + strGroupSignals[1].Length];
			strGroupSignals[0].CopyTo(all, 0);
			strGroupSignals[1].CopyTo(all, strGroupSignals[0].Length);
			return all;
		}

		/// <summary>
		/// This machine's own names reach the application; any other computer does not.
		/// </summary>
		internal static bool Reaches(string strComputer)
		{
			IPAddress address;
			if (string.IsNullOrEmpty(strComputer))
				return false;
			if (IPAddress.TryParse(strComputer, out address))
				return IPAddress.IsLoopback(address);
			return string.Equals(strComputer, "localhost", StringComparison.OrdinalIgnoreCase)
				|| string.Equals(strComputer, Dns.GetHostName(), StringComparison.OrdinalIgnoreCase);
		}

		internal static void Command(ENUM_SVRCMD eCmdID)
		{
			Console.WriteLine("DAC application: command " + eCmdID);
			if (eCmdID == ENUM_SVRCMD.CMD_STARTMEAS)
				bMeasuring = true;
			else if (eCmdID == ENUM_SVRCMD.CMD_STOPMEAS || eCmdID == ENUM_SVRCMD.CMD_ENDTEST)
				bMeasuring = false;
			Action<ENUM_SVRCMD> handler = CommandDone;
			if (handler != null)
				handler(eCmdID);
		}

		/// <summary>
		/// Counts a frame while measuring; called once a status period.
		/// </summary>
		internal static void Tick()
		{
			if (bMeasuring)
				nFrames++;
		}

		/// <summary>
		/// A time block of the channel's input now, or its amplitude spectrum; null for a name
		/// that is no signal.
		/// </summary>
		internal static float[] SignalData(string strName)
		{
			int nIndex = Array.IndexOf(AllSignals(), strName);
			if (nIndex < 0)
				return null;
			float[] block = TimeBlock(nIndex % 2 + 1);
			return (nIndex < 2) ? block : Spectrum(block);
		}

		internal static float[] TimeBlock(int nChan)
		{
			double t0 = clock.Elapsed.TotalSeconds;
			float[] block = new float[nBlockSize];
			for (int i = 0; i < nBlockSize; i++)
				block[i] = (float)Math.Sin(2 * Math.PI * 10 * nChan * (t0 + i / fSampleRate));
			return block;
		}

		private static float[] Spectrum(float[] block)
		{
			float[] spectrum = new float[block.Length / 2];
			for (int k = 0; k < spectrum.Length; k++)
			{
				double re = 0, im = 0;
				for (int i = 0; i < block.Length; i++)
				{
					re += block[i] * Math.Cos(2 * Math.PI * k * i / block.Length);
					im -= block[i] * Math.Sin(2 * Math.PI * k * i / block.Length);
				}
				spectrum[k] = (float)(2 * Math.Sqrt(re * re + im * im) / block.Length);
			}
			return spectrum;
		}

		internal static int AllocSize(string strName)
		{
			return Array.IndexOf(AllSignals(), strName) < 2 ? nBlockSize : nBlockSize / 2;
		}

		/// <summary>
		/// Channels by parameters: peak and RMS of each channel's input now.
		/// </summary>
		internal static float[,] ChannelStatus()
		{
			float[,] table = new float[2, 2];
			for (int nChan = 1; nChan <= 2; nChan++)
			{
				float[] block = TimeBlock(nChan);
				double sum = 0;
				foreach (float f in block)
				{
					table[nChan - 1, 0] = Math.Max(table[nChan - 1, 0], Math.Abs(f));
					sum += f * f;
				}
				table[nChan - 1, 1] = (float)Math.Sqrt(sum / block.Length);
			}
			return table;
		}
	}

	/// <summary>
	/// What the three controls share: the computer and application they connect to, and the
	/// thread their events are raised on.
	/// </summary>
	public abstract class DacControl
	{
		private string appComputerIP;
		private APP_TYPE applicationType;
		private SynchronizationContext context;
		private Timer timer;
		protected bool bConnected;

		public string AppComputerIP { get { return appComputerIP; } set { appComputerIP = value; } }
		public APP_TYPE ApplicationType { get { return applicationType; } set { applicationType = value; } }

		public object ConnectToServerApp()
		{
			bConnected = SimulatedApplication.Reaches(appComputerIP);
			Console.WriteLine("DAC application: " + GetType().Name + (bConnected ? " connected from " : " can't be reached at ") + appComputerIP);
			if (bConnected)
			{
				context = SynchronizationContext.Current;
				SimulatedApplication.CommandDone += OnCommand;
				timer = new Timer(delegate { Raise(OnTimer); }, null, 2000, 2000);
			}
			return bConnected;
		}

		public void Disconnect()
		{
			if (!bConnected)
				return;
			bConnected = false;
			timer.Dispose();
			SimulatedApplication.CommandDone -= OnCommand;
		}

		/// <summary>
		/// Runs the event on the thread that connected, while still connected.
		/// </summary>
		protected void Raise(Action raise)
		{
			if (context == null)
				raise();
			else
				context.Post(delegate { if (bConnected) raise(); }, null);
		}

		protected virtual void OnTimer()
		{
		}

		protected virtual void OnCommand(ENUM_SVRCMD eCmdID)
		{
		}
	}

	[ProgId("DacNICtrl.NetICmd.1")]
	public class NetICmdControl : DacControl, NetICmd
	{
		public int IsConnected { get { return bConnected ? 1 : 0; } }

		public ENUM_PRJMODE ProjectType
		{
			get { return (ApplicationType == APP_TYPE.APP_VCS) ? ENUM_PRJMODE.VCS_RANDOM_SYSTEM : ENUM_PRJMODE.RT_MPS_FFT; }
		}

		public object SendCommand(ENUM_SVRCMD eCmdID)
		{
			SimulatedApplication.Command(eCmdID);
			return true;
		}

		public void SetCmdParams(int nInteger1, int nInteger2, float fFloat1, float fFloat2)
		{
			Console.WriteLine("DAC application: command parameters " + nInteger1 + ", " + nInteger2 + ", " + fFloat1 + ", " + fFloat2);
		}

		public int GetHardwareType()
		{
			return (int)HARD_TYPE.SIMULATION;
		}

		public int GetHardwareSN()
		{
			return 10000 + Process.GetCurrentProcess().Id % 10000;
		}

		public void SendWebMsg(int nCmdID, string sMsg)
		{
			Console.WriteLine("DAC application: web message " + nCmdID + " " + sMsg);
		}
	}

	[ProgId("DacNICtrl.NetISignal.1")]
	public class NetISignalControl : DacControl, NetISignal
	{
		private string[] strSignalNames = new string[0];

		public event _INetISignalEvents_OnUpdateSignalEventHandler OnUpdateSignal;
		public event _INetISignalEvents_OnAllocSignalReadyEventHandler OnAllocSignalReady;
		public event _INetISignalEvents_OnProjectMsgEventHandler OnProjectMsg;

		public int SignalCount { get { return strSignalNames.Length; } }

		protected override void OnTimer()
		{
			if (OnUpdateSignal != null)
				OnUpdateSignal(0);
		}

		protected override void OnCommand(ENUM_SVRCMD eCmdID)
		{
			if ((eCmdID == ENUM_SVRCMD.CMD_NEWPRJ || eCmdID == ENUM_SVRCMD.CMD_OPENPRJ) && OnAllocSignalReady != null)
				Raise(delegate { OnAllocSignalReady(SimulatedApplication.AllSignals().Length); });
			else if (eCmdID == ENUM_SVRCMD.CMD_ENDTEST && OnProjectMsg != null)
				Raise(delegate { OnProjectMsg((int)MSG_TYPE.PROJECT_RUNTOEND, 0); });
		}

		public void ReadAllSignalName()
		{
			strSignalNames = SimulatedApplication.AllSignals();
		}

		public Signal get_Signals(int index)
		{
			Signal signal = new Signal();
			signal.Name = strSignalNames[index];
			signal.AllocSize = SimulatedApplication.AllocSize(signal.Name);
			return signal;
		}

		public int FindSignalIndexByName(string wcSigName)
		{
			return Array.IndexOf(strSignalNames, wcSigName);
		}

		public int ReadSigAttrByName(string wcSigName)
		{
			return SimulatedApplication.AllocSize(wcSigName);
		}

		public object ReadSignalData(string pSigName, object varSlice)
		{
			return SimulatedApplication.SignalData(pSigName);
		}

		public object ReadSigGrpNameList()
		{
			return SimulatedApplication.Groups;
		}

		public object GetSigNamesInAGrp(string bstrGrpName)
		{
			return SimulatedApplication.SignalsInGroup(bstrGrpName);
		}

		/// <summary>
		/// The signal's samples as the bytes of its floats.
		/// </summary>
		public object ReadGroupSignalMem(string SigName)
		{
			float[] data = SimulatedApplication.SignalData(SigName);
			if (data == null)
				return null;
			byte[] bytes = new byte[data.Length * sizeof(float)];
			Buffer.BlockCopy(data, 0, bytes, 0, bytes.Length);
			return bytes;
		}

		public void OnLineSaveSignal()
		{
			throw new NotSupportedException();
		}

		public object get_RemoteInstances(string szServer)
		{
			throw new NotSupportedException();
		}

		public object ReadSignalMem(string SigName)
		{
			throw new NotSupportedException();
		}
	}

	[ProgId("DacNICtrl.NetIStatus.1")]
	public class NetIStatusControl : DacControl, NetIStatus
	{
		private int[] nIntStatus = new int[0];
		private float[] fFloatStatus = new float[0];
		private float[,] fChanStatus = new float[0, 0];

		public event _INetIStatusEvents_OnUpdateStatusEventHandler OnUpdateStatus;

		public int Frames { get { return SimulatedApplication.Frames; } }

		protected override void OnTimer()
		{
			SimulatedApplication.Tick();
			if (OnUpdateStatus != null)
				OnUpdateStatus(SimulatedApplication.RunStatus);
		}

		/// <summary>
		/// Takes the integer status (server mode, loops, frames) and the float status (peak and
		/// RMS of channel 1).
		/// </summary>
		public int ReadStatus()
		{
			float[,] table = SimulatedApplication.ChannelStatus();
			nIntStatus = new int[] { SimulatedApplication.RunStatus == 1 ? (int)SYSTEM_SERVER_MODE.SCANNING : 0, SimulatedApplication.Frames, SimulatedApplication.Frames };
			fFloatStatus = new float[] { table[0, 0], table[0, 1] };
			return SimulatedApplication.RunStatus;
		}

		public int GetIntStatusArray(out object pRet)
		{
			pRet = nIntStatus;
			return nIntStatus.Length;
		}

		public int GetFloatStatusArray(out object pRet)
		{
			pRet = fFloatStatus;
			return fFloatStatus.Length;
		}

		public int ReadChanStatus()
		{
			fChanStatus = SimulatedApplication.ChannelStatus();
			return fChanStatus.GetLength(0);
		}

		public object GetAllChanStatusArray()
		{
			return fChanStatus;
		}

		public object ReadChanUnits()
		{
			return new string[] { "V", "V" };
		}

		public object GetIStatusArray()
		{
			throw new NotSupportedException();
		}

		public object GetFStatusArray()
		{
			throw new NotSupportedException();
		}

		public object GetChanStatusArray(int nChan)
		{
			throw new NotSupportedException();
		}

		public int GetChanStatusInfo(out int ArrayLen)
		{
			throw new NotSupportedException();
		}
	}
}
