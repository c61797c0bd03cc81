namespace AxWelvoDex
{
    using System;
    using WelvoDex;

    /// <summary>
    /// Wraps the DAC application's command object.
    /// </summary>
    public class AxNetICmd : AxNetIControl
    {
        public const string ProgId = "DacNICtrl.NetICmd.1";

        private NetICmd ocx;

        public virtual int IsConnected
        {
            get { return (ocx == null) ? 0 : ocx.IsConnected; }
        }

        public virtual ENUM_PRJMODE ProjectType
        {
            get { return ocx.ProjectType; }
        }

        /// <summary>
        /// False when the DAC application can't be had or refuses the connection.
        /// </summary>
        public virtual bool ConnectToServerApp()
        {
            Disconnect();
            ocx = (NetICmd)CreateServerObject(ProgId);
            if (ocx == null)
                return false;
            ocx.AppComputerIP = AppComputerIP;
            ocx.ApplicationType = ApplicationType;
            return Convert.ToBoolean(ocx.ConnectToServerApp());
        }

        public virtual void Disconnect()
        {
            if (ocx == null)
                return;
            ocx.Disconnect();
            ocx = null;
        }

        public virtual object SendCommand(ENUM_SVRCMD eCmdID)
        {
            return ocx.SendCommand(eCmdID);
        }

        public virtual int GetHardwareType()
        {
            return ocx.GetHardwareType();
        }

        public virtual int GetHardwareSN()
        {
            return ocx.GetHardwareSN();
        }

        public virtual void SendWebMsg(int nCmdID, string sMsg)
        {
            ocx.SendWebMsg(nCmdID, sMsg);
        }
    }
}
