/*
 * Runs a small tray program that links three hidden ActiveX controls (command, signal and status)
 * on the DAC computer to a remote web service reached through .NET Remoting. Main needs at least
 * seven arguments. It builds the form, whose constructor loads the saved settings, configures
 * Remoting and points the controls at that computer, and then lets the arguments override those
 * settings. After the form loads, a one-shot timer connects the controls and starts an
 * asynchronous login through the wrapper. The wrapper's notifications drive the progress bar and,
 * on success, save settings, start a 30-second ping and push project types, signal names and
 * status before the window hides. Later control events push fresh signal and status data, service
 * commands return as a posted window message that WndProc hands to the command control, and any
 * failure, logout, network exception or end of the project run leaves through DoExit.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Threading;
using System.Windows.Forms;
using WelvoDex;

namespace Controller
{
	/// <summary>
	/// Holds a text label and a reply handler for remoting submissions; Initialize sets mainForm to
	/// the main form.
	/// </summary>
	class MyCallbackClass 
	{
		public System.Windows.Forms.Form mainForm = null;

		public MyCallbackClass(string msg)
		{
			Message = msg;
		}

		public string Message
		{
			get
			{
				return MessageString;
			}

			set
			{
				MessageString = value;
			}
		}
	
		/// <summary>
		/// The reply string is returned to the remoting caller.
		/// </summary>
		public string SubmissionCallback(RemotingServer.ControllerEventArgs e)
		{
			// Logs the label and the message's MainID to the console and always replies with the
			// same fixed greeting, whatever the arguments contain.
			Console.WriteLine("Callback in MyCallback class, on object: " + Message);

			Console.WriteLine(e.MainID);
	
			return "Hello client";

		}

		/// <summary>
		/// Backing field for Message.
		/// </summary>
		string MessageString;
	}


	/// <summary>
	/// Owns the three hidden ActiveX controls and the remoting wrapper, and runs the whole connect,
	/// login, update and exit cycle; its visible part is only a progress label, bar and Cancel
	/// button shown during login.
	/// </summary>
	public class frmMain : System.Windows.Forms.Form
    {
		#region CONFIGURATION
		/// <summary>
		/// LoadConfig reads from this settings manager and SaveConfig writes to it, including the
		/// remoting client URL element in the same configuration file.
		/// </summary>
		private AppConfiguration.AppSettingsManager appSettingMgr =
            AppConfiguration.AppSettingsManager.GetDefaultManager();

        /// <summary>
        /// Raises OnNotify for login progress and hands incoming service messages to
        /// Remoting_OnWebServicePostMessage once Initialize has attached both handlers.
        /// </summary>
        private RemotingControllerCtrlWrap controllerCtrlWrap = new RemotingControllerCtrlWrap();
        /// <summary>
        /// Only its PrjWinHandle is set here, from the second command-line argument.
        /// </summary>
        private SendMsgToProject winMsgSender = new SendMsgToProject();

        /// <summary>
        /// -1 means no hardware serial has been read; ConnectNetIntegrator fills it and
        /// DisconnectNetIntegrator resets it.
        /// </summary>
        private int nHardwareSN = -1;
		private string strHardwareType = "Not Connect";
		private int nPortNumber = -1;
        private string strSoftwareType = "Not Connect";
        private string strSoftwareCode = "0";
        private string strHardwareCode = "0";
        #endregion

        #region   下面是直接访问IntegrCtrl的接口
        /// <summary>
        /// The command control's connection flag stands for all three controls, and any non-zero
        /// value counts as connected; the menu popups use it to enable items.
        /// </summary>
        public bool IsNetIntegratorConnected{ get { return (axNetICmd.IsConnected != 0); } }
        #endregion

        // This is the IP of the DAC computer
        public string strDacSvr { get { return _strDacSvr; } set { _strDacSvr = value;  } }
        public string strWebURL { get { return _strWebURL; } set { _strWebURL = value; } }
        public string WebUserName {get { return strWebUserName; } set { strWebUserName = value; }}
        public string WebUserPassword {get { return strWebUserPassword; } set { strWebUserPassword = value; }}
        public RemotingControllerCtrlWrap ControllerCtrlWrap { get { return controllerCtrlWrap; } }
        public SendMsgToProject WinMsgSender { get { return winMsgSender; } }
        /// <summary>
        /// Read live from the wrapper, so it reflects the login state even after an asynchronous
        /// login or logout.
        /// </summary>
        public bool IsWebServiceLogin { get { return ControllerCtrlWrap.IsWebServiceLogin; } }
        public WelvoDex.APP_TYPE eAppType {get {return _eAppType; } set {_eAppType = value; }}

        public int HardwareSN { get { return nHardwareSN; } set { nHardwareSN = value; } }
        public string HardwareType { get { return strHardwareType; } set { strHardwareType = value; } }
        public int PortNumber { get { return nPortNumber; } set { nPortNumber = value; } }
        public string SoftwareType { get { return strSoftwareType; } set { strSoftwareType = value; } }
        public string SoftwareCode { get { return strSoftwareCode; } set { strSoftwareCode = value; } }
        public string HardwareCode { get { return strHardwareCode; } set { strHardwareCode = value; } }
        

        /// <summary>
        /// Project type that the command control reports at connect; it stays RT_MPS_NONE until
        /// then and is sent with the login and as the current project type.
        /// </summary>
        WelvoDex.ENUM_PRJMODE ePrjType = WelvoDex.ENUM_PRJMODE.RT_MPS_NONE;

		private AxWelvoDex.AxNetICmd axNetICmd;
		private AxWelvoDex.AxNetISignal axNetISignal;
		private AxWelvoDex.AxNetIStatus axNetIStatus;
		/// <summary>
		/// 必需的设计器变量。
		/// </summary>
		private System.ComponentModel.IContainer components;

        private string _strDacSvr;
        private string _strWebURL;
        private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.MenuItem menuItem1;
		private System.Windows.Forms.MenuItem menuItem3;
		private System.Windows.Forms.MenuItem menuItem2;
		private System.Windows.Forms.MenuItem miConnect;
		private System.Windows.Forms.MenuItem miDisconnect;
		private System.Windows.Forms.MenuItem miLogin;
		private System.Windows.Forms.MenuItem miLogout;
		private System.Windows.Forms.NotifyIcon notifyIcon1;
		private System.Windows.Forms.ContextMenu contextMenu1;
		private System.Windows.Forms.MenuItem App_Exit;
        /// <summary>
        /// InitTimerPing creates this timer on each successful login; the field keeps the pinging
        /// timer referenced.
        /// </summary>
        private System.Threading.Timer timerNewPing;

        #region WEB SERVICE LOGIN

        // Login information for the WEB SERVICE
        private string strWebUserName;
        private string strWebUserPassword;

        /// <summary>
        /// Default application type; LoadConfig and the first command-line argument can change it
        /// before connecting.
        /// </summary>
        private WelvoDex.APP_TYPE _eAppType = WelvoDex.APP_TYPE.APP_RTPRO;
        #endregion

		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.ProgressBar progressBar1;
		private System.Windows.Forms.Button btnCancel;
		/// <summary>
		/// One-shot startup timer: OnLoad starts it, and its first tick disables it before
		/// connecting.
		/// </summary>
		private System.Windows.Forms.Timer timerWebLogin;

        MyCallbackClass myCallback = new MyCallbackClass("Test ");

		/// <summary>
		/// Busy flags for the signal and status update handlers; each is set and cleared only while
		/// the lock on this form is held.
		/// </summary>
		protected bool bOnUpdateSignalBusy = false;
		protected bool bOnUpdateStatusBusy = false;

		public frmMain()
		{
			//
			// Windows 窗体设计器支持所必需的
			//
			InitializeComponent();
			// Runs before Main applies the command-line arguments, so the controls first get the
			// saved settings and are set again on connect.
			Initialize();
		}

		public bool Initialize()
		{
			// Settings must load first, because InitIntegrator uses strDacSvr and eAppType and
			// LoadConfig also derives the remoting manager URL from the loaded web URL.
			LoadConfig();
            if (!InitRemotingConfiguration())
            {
                MessageBox.Show(this,"Can't initialize Remoting Configuration!", "Error");
                return false;
            }

			if (!InitIntegrator())
			{
                MessageBox.Show(this,"Can't initialize Net-Integrator!", "Error");
                return false;
            }

            // Handlers are attached only after both setup steps succeed; after an early return,
            // this form handles none of the wrapper's notifications or messages.
            ControllerCtrlWrap.OnNotify += new Controller.Notify(OnWrapNotify);
            ControllerCtrlWrap.RemotingMessageHandle =
                new RemotingServer.PostMessageHandle(Remoting_OnWebServicePostMessage);
            myCallback.mainForm = this;
            
            UpdataFormUI();
            return true;
		}

        protected bool InitRemotingConfiguration()
        {
            try
            {
                // Remoting is configured from the executable's own .config file, for example
                // Controller.exe.config next to Controller.exe.
                string strConfigFileName = System.Windows.Forms.Application.ExecutablePath + ".config";

                System.Runtime.Remoting.RemotingConfiguration.Configure(strConfigFileName);
                System.Runtime.Remoting.WellKnownClientTypeEntry[] wellknownClientTypeEntry =
                 System.Runtime.Remoting.RemotingConfiguration.GetRegisteredWellKnownClientTypes();
               
                // Reading entry [0] also checks that at least one well-known client type was
                // registered; with none, the index throws and the catch reports failure.
                System.Console.WriteLine("LoginWebService:WellKnownClientTypeEntry[0]= " 
                 + wellknownClientTypeEntry[0].ObjectType + " , " + wellknownClientTypeEntry[0].ObjectUrl);
            }
            catch (System.Exception e)
            {
                System.Console.WriteLine("InitRemotingConfiguration failed! " + e.Message);
                return false;
            }
            return true;
        }

		public bool InitIntegrator()
		{
			// Only sets the address and application type on each control without connecting
			// anything, and always returns true, so Initialize's check on it can't fail.
			axNetICmd.AppComputerIP = strDacSvr;
            axNetICmd.ApplicationType = eAppType;

			axNetISignal.AppComputerIP = strDacSvr;
            axNetISignal.ApplicationType = eAppType;


			axNetIStatus.AppComputerIP = strDacSvr;
            axNetIStatus.ApplicationType = eAppType;
			
			return true;
        }

		public string GetHardwareType(int nType)
		{
            // Maps the controller's numeric hardware code to a display name; any code outside the
            // eight listed becomes Unknown.
            switch (nType)
            {
                case (int)HARD_TYPE.LASER:
                    return "Laser";
                case (int)HARD_TYPE.SPECTRA_BOOK:
                    return "SpectraBook";
                case (int)HARD_TYPE.COMET:
                    return "Comet";
                case (int)HARD_TYPE.PHOTON:
                    return "Photon";
                case (int)HARD_TYPE.FOCUS:
                    return "Focus";
                case (int)HARD_TYPE.SIMULATION:
                    return "Simulation";
                case (int)HARD_TYPE.LASER_USB:
                    return "Laser USB";
                case (int)HARD_TYPE.COMET_USB:
                    return "Comet USB";
            }
            return "Unknown";
		}

		public bool ConnectNetIntegrator()
		{
            // Re-applies the address and application type, because command-line arguments may have
            // changed eAppType after Initialize set up the controls.
            InitIntegrator();
			bool bRet = axNetICmd.ConnectToServerApp();
			// The &= form calls every ConnectToServerApp even when an earlier one failed, so some
			// controls can be left connected; callers then call DisconnectNetIntegrator.
			bRet &= axNetISignal.ConnectToServerApp();
			bRet &= axNetIStatus.ConnectToServerApp();
            if (bRet)
            {
                // Hardware, software and project details are read only after all three connections
                // succeed.
                HardwareSN = axNetICmd.GetHardwareSN();
                HardwareType = GetHardwareType(axNetICmd.GetHardwareType());

                if (eAppType == APP_TYPE.APP_RTPRO)                    
                    SoftwareType = "RTPRO";                    
                else SoftwareType = "VCS";

                ePrjType = axNetICmd.ProjectType;

	            UpdataFormUI();
            }
			return bRet;
        }

		public void DisconnectNetIntegrator()
		{
			// Disconnects all three controls unconditionally and resets the hardware fields, so it
			// also serves to undo a partial connect.
			axNetICmd.Disconnect();
			axNetISignal.Disconnect();
			axNetIStatus.Disconnect();

            HardwareSN = -1;
            SoftwareType = "Disconnected";
            HardwareType = "Disconnected";
            UpdataFormUI();
        }

        public void LogoutWebService()
        {
           ControllerCtrlWrap.LogoutWebService();
            UpdataFormUI();
        }

        public bool LoginWebService()
        {
            // Starts the login without waiting; the outcome arrives later through OnWrapNotify as
            // LOGIN_SUCCESS or LOGIN_FAILED, so the true returned here only means the request was
            // started.
            ControllerCtrlWrap.AsyncLoginWebServiceBegin(strWebURL, HardwareType, nHardwareSN, PortNumber, 
                                                WebUserPassword, SoftwareType, SoftwareCode, HardwareCode, (int)ePrjType);

			return true;
	    }

        private bool DebugTestNetICmd()
		{
			// Connects the command control alone and reports a failure in a dialog; it reads
			// nothing afterwards.
			bool bRet = axNetICmd.ConnectToServerApp();
			if (!bRet)
			{
				MessageBox.Show(this, "NetICmd Can't Connect to Server: " + strDacSvr, "Error");
				return false;
			}

			return true;
		}

		private bool DebugTestNetISignal()
		{
			bool bRet = axNetISignal.ConnectToServerApp();
			if (!bRet)
			{
				MessageBox.Show(this, "NetISignal Can't Connect to Server: " + strDacSvr, "Error");
				return false;
			}
			// Reads the full signal list and prints each name, then reads the attributes and
			// channel 0 data of the signal named input2(t); the values are only held in locals.
			axNetISignal.ReadAllSignalName();
			int nSigCount = axNetISignal.SignalCount;
			Signal[] sig = new Signal[nSigCount];
	
			for (int idx=0; idx<nSigCount; idx++)
			{
				sig[idx] = axNetISignal.get_Signals(idx);
				Console.WriteLine("Signal[" + idx + "]: " + sig[idx].Name);
			}
			int nSignal = axNetISignal.FindSignalIndexByName("input2(t)");
			axNetISignal.ReadSigAttrByName("input2(t)");
			int nDataLen = sig[nSignal].AllocSize;
			int nChan = 0;
			float[] aufData = (float[])axNetISignal.ReadSignalData("input2(t)", nChan);
			return true;
		}

		private bool DebugTestNetIStatus()
		{
			bool bRet = axNetIStatus.ConnectToServerApp();
			if (!bRet)
			{
				MessageBox.Show(this, "NetIStatus Can't Connect to Server: " + strDacSvr, "Error");
				return false;
			}
			
			// Reads the status frame and fetches the integer status array, indexed by
			// STATUS_INTEGER; the loop counter is read only in SCANNING mode and then discarded.
			int nFrames = axNetIStatus.Frames;
			axNetIStatus.ReadStatus();
			object outVal=null;
			axNetIStatus.GetIntStatusArray(ref outVal);
            Console.WriteLine("axNetIStatus.GetIntStatusArray: out: " + outVal.ToString());
            int[] aInt = (int[])outVal;
			if (aInt[(int)STATUS_INTEGER.STATUS_SERVER_MODE] == (int)SYSTEM_SERVER_MODE.SCANNING)
			{
				int wLoops = aInt[(int)STATUS_INTEGER.STATUS_LOOP_CURNT];
			}
			
			Console.WriteLine("axNetIStatus.GetIntStatusArray: out: " + aInt);

			return true;
        }

        /// <summary>
        /// Called after every connect, disconnect and logout, but its body is empty, so those calls
        /// change nothing on screen.
        /// </summary>
        public void UpdataFormUI()
        {
  
        }

        private bool UpdataWebServiceAllProjectType()
        {
            // Sends the fixed list 0, 1, 2, 3, 4 as all project types.
            int [] projectType = new int[5];
            for (int i = 0; i < projectType.Length; i++ )
                projectType[i] = i;        
            return ControllerCtrlWrap.SetAllProjectType(projectType);
        }
        private bool UpdataWebServiceCurrentProjectType()
        {
            return ControllerCtrlWrap.SetCurrentProjectType((int)ePrjType);           
        }
        private bool UpdataWebServiceAllSignalNames()
		{
            // Groups go first: the group table is reset, then each group with at least one signal
            // name is sent, and the first SetGroups failure ends the method with false.
            if (!ControllerCtrlWrap.InitGroupTable())
                return false;

            // The 'as' casts yield null for any other type, which skips all groups or just that
            // group instead of throwing.
            string[] pstrGroupNameList = axNetISignal.ReadSigGrpNameList() as string[];
            string[] pstrSignalNames = null;

            if (pstrGroupNameList != null)
            {
                for(int i = 0; i < pstrGroupNameList.Length; i++)
                {
                    pstrSignalNames = axNetISignal.GetSigNamesInAGrp(pstrGroupNameList[i]) as string[];
                    if ((pstrSignalNames != null) && (pstrSignalNames.Length > 0))
                    {
                        if (!ControllerCtrlWrap.SetGroups(pstrGroupNameList[i], pstrSignalNames))
                            return false;
                    }
                }
            }

			// Then the flat list of every signal name is rebuilt in control order and sent in one
			// call, whose result becomes the method's result.
			axNetISignal.ReadAllSignalName();
			int nSigCount = axNetISignal.SignalCount;
			Signal[] sig = new Signal[nSigCount];

            pstrSignalNames = new string[nSigCount];
			for (int idx=0; idx<nSigCount; idx++)
			{
                sig[idx] = axNetISignal.get_Signals(idx);
                pstrSignalNames[idx] = sig[idx].Name;
			}

            return ControllerCtrlWrap.SetAllSignalName(pstrSignalNames);
		}
        private bool UpdataWebServiceStatus()
        {
            // ReadStatus and ReadChanStatus refresh the control's status before the getters below
            // read it.
            axNetIStatus.ReadStatus();
            axNetIStatus.ReadChanStatus();

            object aivResult = axNetIStatus.ReadChanUnits();
            string[] arrObj = (string[])aivResult;

            // aivResult is reused as the ref target; each cast throws if the control returns a
            // different array type.
            axNetIStatus.GetIntStatusArray(ref aivResult);
            int[] aint = (int[])aivResult;

            axNetIStatus.GetFloatStatusArray(ref aivResult);
            float[] aflt = (float[])aivResult;

            ControllerCtrlWrap.SetChanUnits(arrObj);
            ControllerCtrlWrap.SetAllIntStatus(aint);
            ControllerCtrlWrap.SetAllFloatStatus(aflt);

            // The per-channel array is indexed [channel, parameter]. For example, a 2×3 array
            // sends SetChnStatusInfo(2, 3), then channels 1 and 2 with 3 values each, because
            // channel numbers start at 1.
            aivResult=axNetIStatus.GetAllChanStatusArray();
   
            if (aivResult != null)
            {
                float[,] arrFloat = (float[,])aivResult;
                int nChans = arrFloat.GetLength(0);
                int nParameters = arrFloat.GetLength(1);
                ControllerCtrlWrap.SetChnStatusInfo(nChans, nParameters);
                for (int i = 0; i < nChans; i++)
                {
                    float[] arrPram = new float[nParameters];
                    for (int j= 0; j < nParameters; j++)
                        arrPram[j] = arrFloat[i, j];
                    ControllerCtrlWrap.SetChannelStatus(i+1, arrPram);
                }
            }

            // Returns true whatever the wrapper calls return.
            return true;
        }

        private void UpdataWebServiceData()
        {
            // Does nothing before login; after login each step runs even if an earlier one failed,
            // and failures are only written to the console.
            if (!IsWebServiceLogin)
                return;
            if (!UpdataWebServiceAllProjectType())
            {
                System.Console.WriteLine("Error: UpdataWebServiceAllProjectType Failed");
            }
            if (!UpdataWebServiceCurrentProjectType())
            {
                System.Console.WriteLine("Error: UpdataWebServiceCurrentProjectType Failed");
            }
            if (!UpdataWebServiceAllSignalNames())
            {
                System.Console.WriteLine("Error: UpdataWebServiceAllSignalNames Failed");
            }
            if (!UpdataWebServiceStatus())
            {
                System.Console.WriteLine("Error: UpdataWebServiceStatus Failed");
            }
        }

        public string GetRemotingManagerUrlFromWebServiceURL(string url)
        {
            System.Xml.XmlElement el;
            // The configured remoting client URL decides the suffix; if that element is absent the
            // method returns null.
            el = appSettingMgr.GetSingleElement("//configuration/system.runtime.remoting/application/client/wellknown");
            if (el == null)
                return null;
            string strRmtManagerURL = el.GetAttribute("url");
            if (strRmtManagerURL == null)
                return null;

            strRmtManagerURL = strRmtManagerURL.Trim();

            // A web URL that doesn't end in .asmx leaves the configured URL unchanged.
            if (!url.Trim().EndsWith(".asmx"))            
                return strRmtManagerURL;

            string strUrlSuffix = ".rem";
            if (!strRmtManagerURL.EndsWith(strUrlSuffix))
                strUrlSuffix = ".soap";
    
            strRmtManagerURL = url.Replace(".asmx", strUrlSuffix);
            return strRmtManagerURL;
        }

        public void SaveRemotingManagerUrl(bool bImmediately)
        {
            System.Xml.XmlElement el;
            el = appSettingMgr.GetSingleElement("//configuration/system.runtime.remoting/application/client/wellknown");
            if (el == null)
                return;
            string strRmtManagerURL = el.GetAttribute("url");
            if (strRmtManagerURL == null)
                return;
            // The element's old value is only checked; the wrapper's current RemotingManagerUrl
            // replaces it, and with bImmediately false the change stays in memory until a later
            // Save.
            strRmtManagerURL = controllerCtrlWrap.RemotingManagerUrl;
            el.SetAttribute("url", strRmtManagerURL);
            appSettingMgr.Dirty = true;
            if (bImmediately)
                appSettingMgr.Save();
        }


        public void DebugInitParams()
        {
            // Fixed values in place of the command-line arguments, with a zero project window
            // handle.
            eAppType = WelvoDex.APP_TYPE.APP_RTPRO;
            int nWindowsHandle = 0;
            winMsgSender.PrjWinHandle = new System.IntPtr(nWindowsHandle);
            PortNumber = 72907607;

            SoftwareCode = "0000-0000-0000-0000"; 
            HardwareCode = "0000-0000-0000000";

            WebUserPassword =  "password";		
            strWebURL = "http://webserver.example/webguiservice/WebControlService.asmx";
            controllerCtrlWrap.RemotingManagerUrl = 
                GetRemotingManagerUrlFromWebServiceURL(strWebURL);

        }

		public void InitPrjParamsWithArgs(string[] args)
		{
#region PARAMETERS
            // Arguments are positional: type, project window handle, port, software code, hardware
            // code, password, then the web URL; any not supplied keep their current values.
            if (args.Length >= 1)
            {
                // Any other first argument leaves eAppType as LoadConfig set it.
                if (args[0] == "RTPro")
                    eAppType = WelvoDex.APP_TYPE.APP_RTPRO;
                else if (args[0] == "VCS")      
                    eAppType = WelvoDex.APP_TYPE.APP_VCS;
            }

            if (args.Length >= 2)
            {
                // Convert.ToInt32 throws FormatException or OverflowException for non-decimal or
                // out-of-range text, and nothing here catches it.
                int nWindowsHandle = System.Convert.ToInt32(args[1], 10);
                winMsgSender.PrjWinHandle = new System.IntPtr(nWindowsHandle);
            }

            if (args.Length >= 3)
                PortNumber = System.Convert.ToInt32(args[2], 10);

            if (args.Length >= 4)
                SoftwareCode = args[3];

            if (args.Length >= 5)
                HardwareCode = args[4];

            if (args.Length >= 6)
                WebUserPassword = args[5];

            if (args.Length >= 7)
            {
                strWebURL = "";
                for(int i = 6; i < args.Length; i++)
                    strWebURL += args[i] + " ";
                strWebURL = strWebURL.Trim();
                controllerCtrlWrap.RemotingManagerUrl = 
                    GetRemotingManagerUrlFromWebServiceURL(strWebURL);
            }
#endregion
		}

		/// <summary>
		/// 清理所有正在使用的资源。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// components holds the tray icon and the login timer, so disposing it releases both.
			if( disposing )
			{
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows 窗体设计器生成的代码
		/// <summary>
		/// 设计器支持所需的方法 - 不要使用代码编辑器修改
		/// 此方法的内容。
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmMain));
			this.axNetICmd = new AxWelvoDex.AxNetICmd();
			this.axNetISignal = new AxWelvoDex.AxNetISignal();
			this.axNetIStatus = new AxWelvoDex.AxNetIStatus();
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.menuItem1 = new System.Windows.Forms.MenuItem();
			this.menuItem3 = new System.Windows.Forms.MenuItem();
			this.miConnect = new System.Windows.Forms.MenuItem();
			this.miDisconnect = new System.Windows.Forms.MenuItem();
			this.menuItem2 = new System.Windows.Forms.MenuItem();
			this.miLogin = new System.Windows.Forms.MenuItem();
			this.miLogout = new System.Windows.Forms.MenuItem();
			this.notifyIcon1 = new System.Windows.Forms.NotifyIcon(this.components);
			this.contextMenu1 = new System.Windows.Forms.ContextMenu();
			this.App_Exit = new System.Windows.Forms.MenuItem();
			this.label1 = new System.Windows.Forms.Label();
			this.progressBar1 = new System.Windows.Forms.ProgressBar();
			this.btnCancel = new System.Windows.Forms.Button();
			this.timerWebLogin = new System.Windows.Forms.Timer(this.components);
			((System.ComponentModel.ISupportInitialize)(this.axNetICmd)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.axNetISignal)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.axNetIStatus)).BeginInit();
			this.SuspendLayout();
			// 
			// axNetICmd
			// 
			this.axNetICmd.Enabled = true;
			this.axNetICmd.Location = new System.Drawing.Point(8, 9);
			this.axNetICmd.Name = "axNetICmd";
			this.axNetICmd.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("axNetICmd.OcxState")));
			this.axNetICmd.Size = new System.Drawing.Size(40, 40);
			this.axNetICmd.TabIndex = 0;
			this.axNetICmd.Visible = false;
			// 
			// axNetISignal
			// 
			this.axNetISignal.Enabled = true;
			this.axNetISignal.Location = new System.Drawing.Point(48, 9);
			this.axNetISignal.Name = "axNetISignal";
			this.axNetISignal.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("axNetISignal.OcxState")));
			this.axNetISignal.Size = new System.Drawing.Size(40, 40);
			this.axNetISignal.TabIndex = 1;
			this.axNetISignal.Visible = false;
			this.axNetISignal.OnUpdateSignal += new AxWelvoDex._INetISignalEvents_OnUpdateSignalEventHandler(this.axNetISignal_OnUpdateSignal);
			this.axNetISignal.OnAllocSignalReady += new AxWelvoDex._INetISignalEvents_OnAllocSignalReadyEventHandler(this.axNetISignal_OnAllocSignalReady);
			this.axNetISignal.OnProjectMsg += new AxWelvoDex._INetISignalEvents_OnProjectMsgEventHandler(this.axNetISignal_OnProjectMsg);
			// 
			// axNetIStatus
			// 
			this.axNetIStatus.Enabled = true;
			this.axNetIStatus.Location = new System.Drawing.Point(88, 9);
			this.axNetIStatus.Name = "axNetIStatus";
			this.axNetIStatus.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("axNetIStatus.OcxState")));
			this.axNetIStatus.Size = new System.Drawing.Size(40, 40);
			this.axNetIStatus.TabIndex = 2;
			this.axNetIStatus.Visible = false;
			this.axNetIStatus.OnUpdateStatus += new AxWelvoDex._INetIStatusEvents_OnUpdateStatusEventHandler(this.axNetIStatus_OnUpdateStatus);
			// 
			// mainMenu1
			// 
			this.mainMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.menuItem1});
			// 
			// menuItem1
			// 
			this.menuItem1.Index = 0;
			this.menuItem1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.menuItem3,
																					  this.menuItem2});
			this.menuItem1.Text = "Operation";
			// 
			// menuItem3
			// 
			this.menuItem3.Index = 0;
			this.menuItem3.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.miConnect,
																					  this.miDisconnect});
			this.menuItem3.Text = "Controller Connect";
			this.menuItem3.Popup += new System.EventHandler(this.OnPopupControllerConnect);
			// 
			// miConnect
			// 
			this.miConnect.Index = 0;
			this.miConnect.Text = "Connect";
			this.miConnect.Click += new System.EventHandler(this.OnClickControllerConnect);
			// 
			// miDisconnect
			// 
			this.miDisconnect.Index = 1;
			this.miDisconnect.Text = "Disconnect";
			this.miDisconnect.Click += new System.EventHandler(this.OnClickControllerDisconnect);
			// 
			// menuItem2
			// 
			this.menuItem2.Index = 1;
			this.menuItem2.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.miLogin,
																					  this.miLogout});
			this.menuItem2.Text = "Web Service Login";
			this.menuItem2.Popup += new System.EventHandler(this.OnPopupWebServiceLogin);
			// 
			// miLogin
			// 
			this.miLogin.Index = 0;
			this.miLogin.Text = "Login";
			this.miLogin.Click += new System.EventHandler(this.OnClickWebServiceLogin);
			// 
			// miLogout
			// 
			this.miLogout.Index = 1;
			this.miLogout.Text = "Logout";
			this.miLogout.Click += new System.EventHandler(this.OnClickWebServiceLogout);
			// 
			// notifyIcon1
			// 
			this.notifyIcon1.ContextMenu = this.contextMenu1;
			this.notifyIcon1.Icon = ((System.Drawing.Icon)(resources.GetObject("notifyIcon1.Icon")));
			this.notifyIcon1.Text = "WebCom Indicator";
			this.notifyIcon1.Visible = true;
			// 
			// contextMenu1
			// 
			this.contextMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																						 this.App_Exit});
			this.contextMenu1.Popup += new System.EventHandler(this.menu_App_BeforePopup);
			// 
			// App_Exit
			// 
			this.App_Exit.Index = 0;
			this.App_Exit.Text = "Exit";
			this.App_Exit.Click += new System.EventHandler(this.App_Exit_Click);
			// 
			// label1
			// 
			this.label1.Font = new System.Drawing.Font("Arial", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(0)));
			this.label1.Location = new System.Drawing.Point(16, 9);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(360, 17);
			this.label1.TabIndex = 3;
			this.label1.Text = "The application is connecting to the remote Web server...";
			// 
			// progressBar1
			// 
			this.progressBar1.Location = new System.Drawing.Point(16, 34);
			this.progressBar1.Maximum = 4;
			this.progressBar1.Name = "progressBar1";
			this.progressBar1.Size = new System.Drawing.Size(360, 13);
			this.progressBar1.Step = 1;
			this.progressBar1.TabIndex = 4;
			// 
			// btnCancel
			// 
			this.btnCancel.Location = new System.Drawing.Point(156, 51);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(76, 22);
			this.btnCancel.TabIndex = 5;
			this.btnCancel.Text = "Cancel";
			this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
			// 
			// timerWebLogin
			// 
			this.timerWebLogin.Interval = 2000;
			this.timerWebLogin.Tick += new System.EventHandler(this.timerWebLogin_Tick);
			// 
			// frmMain
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 15);
			this.ClientSize = new System.Drawing.Size(384, 73);
			this.ControlBox = false;
			this.Menu = this.mainMenu1;
			this.Controls.Add(this.btnCancel);
			this.Controls.Add(this.progressBar1);
			this.Controls.Add(this.label1);
			this.Controls.Add(this.axNetIStatus);
			this.Controls.Add(this.axNetISignal);
			this.Controls.Add(this.axNetICmd);
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmMain";
			this.ShowInTaskbar = false;
			this.Text = "Controller";
			this.Closing += new System.ComponentModel.CancelEventHandler(this.OnFormClosing);
			this.Load += new System.EventHandler(this.OnLoad);
			((System.ComponentModel.ISupportInitialize)(this.axNetICmd)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.axNetISignal)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.axNetIStatus)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion

		[STAThread]
		static void Main(string[] args)
		{			
			// Fewer than seven arguments end the program before any form is created, with no
			// message.
			if (args.Length < 7)  //检查参数
			{
				return;
			}
			frmMain mainForm = new frmMain();
			// The arguments override the settings that LoadConfig read in the constructor;
			// Application.Run then shows the form, whose Load event starts the connection.
			mainForm.InitPrjParamsWithArgs(args);
			Application.Run(mainForm);
		}

		private void axNetISignal_OnProjectMsg(object sender, AxWelvoDex._INetISignalEvents_OnProjectMsgEvent e)
		{
			// The end of the project run shuts this program down as well.
			if (e.nParam1 == (int)MSG_TYPE.PROJECT_RUNTOEND)
			{
				DoExit();
			}	
        }
        private void axNetISignal_OnUpdateSignal(object sender, AxWelvoDex._INetISignalEvents_OnUpdateSignalEvent e)
        {
            // The controller can raise OnUpdateSignal again while a read is in progress. The lock
            // plus the busy flag drop an overlapping event instead of queuing it. The call that
            // set the flag clears it, also after an exception, so later updates still run.
            bool bSetBusy = false;
            Monitor.Enter(this);
            try
            {
                if (bOnUpdateSignalBusy)
                    return;
                bOnUpdateSignalBusy = bSetBusy = true;
                // Only the first requested name is read, as a group, and the data is forwarded
                // only when the control returns a byte array.
                string[] datArgs = ControllerCtrlWrap.GetRequestedSignalName();

                if (datArgs != null)
                {
                    object dataResult;
                    if ((dataResult = axNetISignal.ReadGroupSignalMem(datArgs[0])) != null)
                    {
                        byte[] bDataResult = dataResult as byte[];
                        if (bDataResult != null)
                        {
                            ControllerCtrlWrap.SetRequestedSignalData(datArgs[0], bDataResult);
                        }
                    }
                }
                Thread.Sleep(5);

            }
            finally
            {
                if (bSetBusy)
                    bOnUpdateSignalBusy = false;
                Monitor.Exit(this);
            }
        }

        private void axNetISignal_OnAllocSignalReady(object sender, AxWelvoDex._INetISignalEvents_OnAllocSignalReadyEvent e)
        {
            // A new signal allocation on the controller resends groups and names; this handler
            // takes no lock and has no busy flag.
            UpdataWebServiceAllSignalNames();
        }

        private void axNetIStatus_OnUpdateStatus(object sender, AxWelvoDex._INetIStatusEvents_OnUpdateStatusEvent e)
        {
            // Same drop-if-busy pattern as the signal handler, with its own flag; both handlers
            // lock this form, so signal and status pushes from different threads don't run at the
            // same time.
            bool bSetBusy = false;
            Monitor.Enter(this);
            try
            {
                if (bOnUpdateStatusBusy)
                    return;
                bOnUpdateStatusBusy = bSetBusy = true;

                UpdataWebServiceStatus();

                Thread.Sleep(5);
            }
            finally
            {
                if (bSetBusy)
                    bOnUpdateStatusBusy = false;
                Monitor.Exit(this);
            }
        }

        public void SendCommand(int nCmdID)
        {
            // The integer from the remoting message or WndProc is cast directly to the command
            // enumeration, and a value outside it is passed on unchanged.
            axNetICmd.SendCommand((WelvoDex.ENUM_SVRCMD)nCmdID);
        }
#region 驱动器控制逻辑
        public void Remoting_OnWebServicePostMessage(object sender, RemotingServer.ControllerEventArgs e)
        {
            Console.WriteLine("Remoting_OnWebServicePostMessage() [MainID=" + e.MainID + ", SubID=" + e.SubID + "]");
            switch (e.MainID)
            {
                case (int)RemotingServer.MESSAGEID.COMMAND:
                    {
                        Console.WriteLine("Remoting_OnWebServicePostMessage: Receive Message: COMMAND");
                        // COMMAND posts message 1124 to this form's own window with SubID as
                        // wParam, so WndProc calls SendCommand from the form's message loop rather
                        // than from the remoting caller's thread; NOTIFY and PING are only logged.
                        SendMsgToProject.PostMessage(this.Handle, 1124, e.SubID, 0);
                        break;
                    }
                case (int)RemotingServer.MESSAGEID.NOTIFY:
                    {
                        Console.WriteLine("Remoting_OnWebServicePostMessage: Receive Message: NOTIFY");
                        break;
                    }
                case (int)RemotingServer.MESSAGEID.PING:
                    {
                        Console.WriteLine("Remoting_OnWebServicePostMessage: Receive Message: PING");
                        break;
                    }
            }
        }
#endregion
        private void OnWrapNotify(object sender, RemotingControllerCtrlWrapNotifyEventArgs e)
        {
            // Steps 1 to 3 and success set the bar to 1 to 4, matching its Maximum of 4; failure,
            // logout and exception send a message to the controller and then exit.
            switch (e.NotifyType)
            {
                case RemotingNotifyType.LOGIN_STEP1:
                    {
                        progressBar1.Value = 1;
                        break;
                    }
                case RemotingNotifyType.LOGIN_STEP2:
                    {
                        progressBar1.Value = 2;
                        break;
                    }
                case RemotingNotifyType.LOGIN_STEP3:
                    {
                        progressBar1.Value = 3;
                        break;
                    }
                case RemotingNotifyType.LOGIN_SUCCESS:
                    {
                        progressBar1.Value = 4;
                        AfterLoginSuccessed();
                        break;
                    }
                case RemotingNotifyType.LOGIN_FAILED:
                    {
                        axNetICmd.SendWebMsg(
                            400, 
                            "WebCom failed to connect to the remote web server.");
                        DoExit();
                        break;
                    }
                case RemotingNotifyType.LOGOUT:
                    {
                        axNetICmd.SendWebMsg(
                            300,
                            "WebCom disconnected.");
                        DoExit();
                        break;
                    }
                case RemotingNotifyType.EXCEPTION:
                    {
                        axNetICmd.SendWebMsg(
                            400,
                            "Network error. WebCom disconnected.");
                        DoExit();
                        break;
                    }
            }
        }

        private void InitTimerPing()
        {
            // First ping after 30 s, then every 30 s, on a thread-pool thread rather than the UI
            // thread.
            timerNewPing = new System.Threading.Timer(
                new System.Threading.TimerCallback(timerNewPing_Tick), null,
                30000,
                30000);
        }
        protected void timerNewPing_Tick(Object state)
        {
               controllerCtrlWrap.Ping();
        }

        private bool DoConnection()
        {
            // A failed connection undoes any partial connections and stops there: no login is
            // started and the startup form stays open.
            if (!ConnectNetIntegrator())
            {
                DisconnectNetIntegrator();
                return false;
            }
            notifyIcon1.Text = "WebCom Indicator\nConnecting to web server...";
            LoginWebService();

            return true;
        }
        private void AfterLoginSuccessed()
        {
            // Settings are saved only after a successful login, so a failed attempt doesn't
            // overwrite the stored URL and user name.
            SaveConfig();    
            InitTimerPing();

            String strNotifyText = "WebCom Indicator\nApplication: "
                + SoftwareType + "\nHardware: " + HardwareType + "(" + HardwareSN + ")";
            // Keeps the tray tooltip short: at 64 or 65 characters the spaces after both colons
            // are removed (2 characters fewer), and at 66 or more the first header line is dropped
            // instead.
            if (strNotifyText.Length >= 66)
                strNotifyText = "Application: "  + SoftwareType + "\nHardware: " + HardwareType + "(" + HardwareSN + ")";
            else if (strNotifyText.Length >= 64)
                strNotifyText ="WebCom Indicator\nApplication:"  + SoftwareType + "\nHardware:" + HardwareType + "(" + HardwareSN + ")";
            notifyIcon1.Text = strNotifyText;
            // Pushes the full state now; later changes arrive through the signal and status event
            // handlers.
            UpdataWebServiceData();

            axNetICmd.SendWebMsg( 
                200, 
                "WebCom connects to web server successfully.");

            // Minimizing and hiding leave only the tray icon, and ShowInTaskbar is off, so there
            // is no taskbar entry.
            WindowState = FormWindowState.Minimized;
            Hide();
        }
        #region EVENT_HANDLERS
		private void OnLoad(object sender, System.EventArgs e)
		{
            // Mono takes the menu's height out of the designer's client size, and its font scales Cancel
            // below the height at which Mono draws a caption; both are set again here.
            ClientSize = new System.Drawing.Size(384, 73);
            btnCancel.Height = 22;
            timerWebLogin.Interval = 2000;
            // The connection starts 2 s after the form loads, from the form's own message loop.
            timerWebLogin.Enabled = true;
            timerWebLogin.Start();
		}
		private void OnClickControllerConnect(object sender, System.EventArgs e)
		{
			// On failure the menu path disconnects and shows a dialog, but it never starts a
			// login.
			if (!ConnectNetIntegrator())
			{
				DisconnectNetIntegrator();
				MessageBox.Show(this, "Can't connect NetIntegrator!", "Error");
			}
			
		}

		private void LoadConfig()
		{
			strWebURL = appSettingMgr.GetValue("WebServiceURL");
			if (strWebURL == null)
				strWebURL = "  http://localhost/WebControlService/WebControlService.asmx  ";
            strWebURL = strWebURL.Trim();
            controllerCtrlWrap.RemotingManagerUrl = GetRemotingManagerUrlFromWebServiceURL(strWebURL);
            strDacSvr = appSettingMgr.GetValue("AppIP");
			if (strDacSvr == null)
				strDacSvr = "127.0.0.1";

            strWebUserName = appSettingMgr.GetValue("WebUserName");
            if (strWebUserName == null)
				strWebUserName = "Test";

            // Any AppType other than exactly VCS, including a missing one, gives RTPRO.
            eAppType = APP_TYPE.APP_RTPRO;
            string strAppType = appSettingMgr.GetValue("AppType");
			if (strAppType == "VCS")
                eAppType = APP_TYPE.APP_VCS;

		}

		private void SaveConfig(string aKey, string aValue)
		{
			// Replaces an existing key or adds a new one.
			if (appSettingMgr.KeyExists(aKey))
				appSettingMgr.Replace(aKey, aValue);
			else appSettingMgr.AddValue(aKey, aValue);
		}

		private bool SaveConfig()
		{
			// Any exception while writing is printed and turns into false; values written before
			// the failure stay changed in memory.
			try
			{
				SaveConfig("WebServiceURL", strWebURL);
				SaveConfig("AppIP", strDacSvr);
                if (eAppType == APP_TYPE.APP_RTPRO)
                    SaveConfig("AppType", "RTPRO");
                else if (eAppType == APP_TYPE.APP_VCS)
                    SaveConfig("AppType", "VCS");
                SaveConfig("WebUserName", strWebUserName);
				// Writes the remoting URL into its element without saving, so the Save below
				// writes both changes at once.
				SaveRemotingManagerUrl(false);
                appSettingMgr.Save();
			}
			catch(Exception e)
			{
				Console.WriteLine("Error:SaveConfig():Can't to config file!");
                Console.WriteLine("\t\t" + e.Message);
                return false;
			}

			return true;
		}
		private void OnClickWebServiceLogin(object sender, System.EventArgs e)
		{
			LoginWeb dlg = new LoginWeb();
			dlg.WebURL = strWebURL;
			dlg.UserID = strWebUserName;
			// Only on OK are the URL, user and password taken, the remoting URL derived again and
			// the settings saved before a new login starts.
			if (dlg.ShowDialog(this) == DialogResult.OK)
			{
				strWebURL = dlg.WebURL.Trim();
                controllerCtrlWrap.RemotingManagerUrl = GetRemotingManagerUrlFromWebServiceURL(strWebURL);
                strWebUserName = dlg.UserID;
				strWebUserPassword = dlg.Password;
				SaveConfig();
				LoginWebService();
			}
		}
		private void OnPopupWebServiceLogin(object sender, System.EventArgs e)
		{
			// When not connected, both items are disabled; otherwise exactly one of Login and
			// Logout is enabled.
			if (!IsNetIntegratorConnected)
			{
				miLogin.Enabled = false;
				miLogout.Enabled = false;
				return;
			}
			
			if (IsWebServiceLogin)			
				miLogin.Enabled = false;
			else
				miLogin.Enabled = true;
             
			miLogout.Enabled = !miLogin.Enabled;
        }
		private void OnPopupControllerConnect(object sender, System.EventArgs e)
		{
			miConnect.Enabled = !IsNetIntegratorConnected;
			miDisconnect.Enabled = IsNetIntegratorConnected;
		}
		private void OnClickWebServiceLogout(object sender, System.EventArgs e)
		{
			LogoutWebService();
		}

		private void ClearAll()
		{
            // Logs out only when logged in, but disconnects the controls every time.
            if (IsWebServiceLogin)
			    LogoutWebService();
			DisconnectNetIntegrator();
		}
		private void DoExit()
		{
			ClearAll();
			// Removes the tray icon before the application exits.
			notifyIcon1.Visible = false;
			Application.Exit();
		}

		private void OnFormClosing(object sender, System.ComponentModel.CancelEventArgs e)
		{
			// Every way of closing the form logs out and disconnects first.
			ClearAll();
		}

		private void OnClickControllerDisconnect(object sender, System.EventArgs e)
		{
				ClearAll();
      	}

		private void menu_App_BeforePopup(object sender, System.EventArgs e)
		{

		}

		private void App_Exit_Click(object sender, System.EventArgs e)
		{
            DoExit();
        }

		private void btnCancel_Click(object sender, System.EventArgs e)
		{
			// Cancel during login exits the whole application, not only the login.
			DoExit();
		}

        private void timerWebLogin_Tick(object sender, EventArgs e)
        {
            // Disabled first so the tick runs once; the progress bar restarts at 0 for the login
            // steps.
            timerWebLogin.Enabled = false;
            progressBar1.Value = 0;
            DoConnection();
        }
#endregion

        #region ENABLE SPECIAL MESSAGE HANDLERS
        protected override void WndProc(ref Message m)
		{
            switch (m.Msg)
            {
                // The number posted by Remoting_OnWebServicePostMessage, with wParam holding the
                // command ID; every message, this one included, still goes on to the base handler.
                case 1124:                    
                    SendCommand((int)m.WParam);
                    break;
                default:
                    break;      
            }

			base.WndProc(ref m);
		}
 
        #endregion

	}
}
