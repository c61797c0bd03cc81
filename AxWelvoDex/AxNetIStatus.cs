namespace AxWelvoDex
{
    using System;
    using WelvoDex;

    /// <summary>
    /// Wraps the DAC application's status object and raises its status event with itself as
    /// sender.
    /// </summary>
    public class AxNetIStatus : AxNetIControl
    {
        public const string ProgId = "DacNICtrl.NetIStatus.1";

        private NetIStatus ocx;
        private AxNetIStatusEventMulticaster eventMulticaster;

        public event _INetIStatusEvents_OnUpdateStatusEventHandler OnUpdateStatus;

        public AxNetIStatus()
        {
            eventMulticaster = new AxNetIStatusEventMulticaster(this);
        }

        public virtual int Frames
        {
            get { return ocx.Frames; }
        }

        public virtual bool ConnectToServerApp()
        {
            Disconnect();
            ocx = (NetIStatus)CreateServerObject(ProgId);
            if (ocx == null)
                return false;
            ocx.AppComputerIP = AppComputerIP;
            ocx.ApplicationType = ApplicationType;
            ocx.OnUpdateStatus += eventMulticaster.OnUpdateStatus;
            return Convert.ToBoolean(ocx.ConnectToServerApp());
        }

        public virtual void Disconnect()
        {
            if (ocx == null)
                return;
            ocx.OnUpdateStatus -= eventMulticaster.OnUpdateStatus;
            ocx.Disconnect();
            ocx = null;
        }

        public virtual int ReadStatus()
        {
            return ocx.ReadStatus();
        }

        public virtual int GetIntStatusArray(ref object pRet)
        {
            return ocx.GetIntStatusArray(out pRet);
        }

        public virtual int GetFloatStatusArray(ref object pRet)
        {
            return ocx.GetFloatStatusArray(out pRet);
        }

        public virtual int ReadChanStatus()
        {
            return ocx.ReadChanStatus();
        }

        public virtual object ReadChanUnits()
        {
            return ocx.ReadChanUnits();
        }

        public virtual object GetAllChanStatusArray()
        {
            return ocx.GetAllChanStatusArray();
        }

        internal void RaiseOnOnUpdateStatus(object sender, _INetIStatusEvents_OnUpdateStatusEvent e)
        {
            if (OnUpdateStatus != null)
                OnUpdateStatus(sender, e);
        }
    }
}
