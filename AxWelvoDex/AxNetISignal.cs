namespace AxWelvoDex
{
    using System;
    using WelvoDex;

    /// <summary>
    /// Wraps the DAC application's signal object and raises its events with itself as sender.
    /// </summary>
    public class AxNetISignal : AxNetIControl
    {
        public const string ProgId = "DacNICtrl.NetISignal.1";

        private NetISignal ocx;
        private AxNetISignalEventMulticaster eventMulticaster;

        public event _INetISignalEvents_OnUpdateSignalEventHandler OnUpdateSignal;
        public event _INetISignalEvents_OnAllocSignalReadyEventHandler OnAllocSignalReady;
        public event _INetISignalEvents_OnProjectMsgEventHandler OnProjectMsg;

        public AxNetISignal()
        {
            eventMulticaster = new AxNetISignalEventMulticaster(this);
        }

        public virtual int SignalCount
        {
            get { return ocx.SignalCount; }
        }

        public virtual bool ConnectToServerApp()
        {
            Disconnect();
            ocx = (NetISignal)CreateServerObject(ProgId);
            if (ocx == null)
                return false;
            ocx.AppComputerIP = AppComputerIP;
            ocx.ApplicationType = ApplicationType;
            ocx.OnUpdateSignal += eventMulticaster.OnUpdateSignal;
            ocx.OnAllocSignalReady += eventMulticaster.OnAllocSignalReady;
            ocx.OnProjectMsg += eventMulticaster.OnProjectMsg;
            return Convert.ToBoolean(ocx.ConnectToServerApp());
        }

        public virtual void Disconnect()
        {
            if (ocx == null)
                return;
            ocx.OnUpdateSignal -= eventMulticaster.OnUpdateSignal;
            ocx.OnAllocSignalReady -= eventMulticaster.OnAllocSignalReady;
            ocx.OnProjectMsg -= eventMulticaster.OnProjectMsg;
            ocx.Disconnect();
            ocx = null;
        }

        public virtual Signal get_Signals(int index)
        {
            return ocx.get_Signals(index);
        }

        public virtual void ReadAllSignalName()
        {
            ocx.ReadAllSignalName();
        }

        public virtual int ReadSigAttrByName(string wcSigName)
        {
            return ocx.ReadSigAttrByName(wcSigName);
        }

        public virtual object ReadSignalData(string pSigName, object varSlice)
        {
            return ocx.ReadSignalData(pSigName, varSlice);
        }

        public virtual int FindSignalIndexByName(string wcSigName)
        {
            return ocx.FindSignalIndexByName(wcSigName);
        }

        public virtual object ReadSigGrpNameList()
        {
            return ocx.ReadSigGrpNameList();
        }

        public virtual object GetSigNamesInAGrp(string bstrGrpName)
        {
            return ocx.GetSigNamesInAGrp(bstrGrpName);
        }

        public virtual object ReadGroupSignalMem(string SigName)
        {
            return ocx.ReadGroupSignalMem(SigName);
        }

        internal void RaiseOnOnUpdateSignal(object sender, _INetISignalEvents_OnUpdateSignalEvent e)
        {
            if (OnUpdateSignal != null)
                OnUpdateSignal(sender, e);
        }

        internal void RaiseOnOnAllocSignalReady(object sender, _INetISignalEvents_OnAllocSignalReadyEvent e)
        {
            if (OnAllocSignalReady != null)
                OnAllocSignalReady(sender, e);
        }

        internal void RaiseOnOnProjectMsg(object sender, _INetISignalEvents_OnProjectMsgEvent e)
        {
            if (OnProjectMsg != null)
                OnProjectMsg(sender, e);
        }
    }
}
