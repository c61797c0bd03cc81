/*
 * Contract for a project holding signal names, requested signals, int and float status arrays,
 * channel units and per-channel status, with methods to register or clear signal groups, set and
 * refresh status, and store raw data for a requested signal.
 */
namespace RemotingServer.Interface
{
	public interface IControllerProject
	{
		string[] AllSignalNames { get; set; }
		
		string[] RequestedSignals { get; set; }
		
		int ProjectType { get; set; }
		
		int ChannelID { get; set; }
		
		object[] RequestedStatus { get; }

		int[] IntStatus { get; set; }
		
		float[] FloatStatus { get; set; }

		string[] ChanUnits { get; set; }

		void AddGroupSignals(string GroupName, string[] SignalNames);

		void ClearGroupSignals();

		void SetStatus(int[] newIntStatus, float[] newFloatStatus);

		void UpdataRequestedStatus();

		void SetChannelStatusInfo(int nChnCount, int nStatusCount);

		void UpdataChannelStatus(int nChnNum, float[] ChnStatus);

		int GetChannelCount();

		bool SetRequestedSignalData(string strSigName, byte[] SigBuf);
	}
}
