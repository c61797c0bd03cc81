namespace AxWelvoDex
{
    /// <summary>
    /// The arguments of each DAC event, as the wrappers raise it.
    /// </summary>
    public class _INetISignalEvents_OnUpdateSignalEvent
    {
        public int nSigNum;

        public _INetISignalEvents_OnUpdateSignalEvent(int nSigNum)
        {
            this.nSigNum = nSigNum;
        }
    }

    public class _INetISignalEvents_OnAllocSignalReadyEvent
    {
        public int nSigNum;

        public _INetISignalEvents_OnAllocSignalReadyEvent(int nSigNum)
        {
            this.nSigNum = nSigNum;
        }
    }

    public class _INetISignalEvents_OnProjectMsgEvent
    {
        public int nParam1;
        public int nParam2;

        public _INetISignalEvents_OnProjectMsgEvent(int nParam1, int nParam2)
        {
            this.nParam1 = nParam1;
            this.nParam2 = nParam2;
        }
    }

    public class _INetIStatusEvents_OnUpdateStatusEvent
    {
        public int nRunStatus;

        public _INetIStatusEvents_OnUpdateStatusEvent(int nRunStatus)
        {
            this.nRunStatus = nRunStatus;
        }
    }
}
