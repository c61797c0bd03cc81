namespace AxWelvoDex
{
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;
    using WelvoDex;

    /// <summary>
    /// What the three control wrappers share: a plain Control (AxHost can't be hosted on Mono)
    /// that keeps the designer's OcxState and gets its DAC object by ProgId from the computer at
    /// AppComputerIP when it connects.
    /// </summary>
    public abstract class AxNetIControl : Control, ISupportInitialize
    {
        private string appComputerIP;
        private APP_TYPE applicationType;
        private AxHost.State ocxState;

        public AxHost.State OcxState
        {
            get { return ocxState; }
            set { ocxState = value; }
        }

        public virtual string AppComputerIP
        {
            get { return appComputerIP; }
            set { appComputerIP = value; }
        }

        public virtual APP_TYPE ApplicationType
        {
            get { return applicationType; }
            set { applicationType = value; }
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        /// <summary>
        /// A new DAC object for the ProgId from the computer at AppComputerIP, or null when it
        /// can't be had there.
        /// </summary>
        protected object CreateServerObject(string progId)
        {
            try
            {
                return Microsoft.VisualBasic.Interaction.CreateObject(progId, AppComputerIP);
            }
            catch (Exception e)
            {
                Console.WriteLine(progId + " can't be had at " + AppComputerIP + ": " + e.Message);
                return null;
            }
        }
    }
}
