namespace AxWelvoDex
{
    using WelvoDex;

    /// <summary>
    /// Receives signal callbacks from the DAC object and forwards each one to the parent
    /// wrapper, which raises it as a managed event with itself as sender.
    /// </summary>
    public class AxNetISignalEventMulticaster : _INetISignalEvents
    {
        private AxNetISignal parent;

        public AxNetISignalEventMulticaster(AxNetISignal parent)
        {
            this.parent = parent;
        }

        public virtual void OnUpdateSignal(int nSigNum)
        {
            parent.RaiseOnOnUpdateSignal(parent, new _INetISignalEvents_OnUpdateSignalEvent(nSigNum));
        }

        public virtual void OnAllocSignalReady(int nSigNum)
        {
            parent.RaiseOnOnAllocSignalReady(parent, new _INetISignalEvents_OnAllocSignalReadyEvent(nSigNum));
        }

        public virtual void OnProjectMsg(int nParam1, int nParam2)
        {
            parent.RaiseOnOnProjectMsg(parent, new _INetISignalEvents_OnProjectMsgEvent(nParam1, nParam2));
        }
    }
}
