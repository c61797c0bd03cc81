/*
 * Logs a controller in to a web control server and then relays the controller's data and the
 * server's messages over the connection. The login runs on a background thread in this order: a
 * SOAP login returns a session key, a remoting manager turns that key into a controller object and
 * project, and a callback subscribes to the object's messages. Every step is reported through
 * OnNotify, which is marshalled onto the thread that started the login. After login, each upload
 * or query goes through CallServer. A non-null controllerObject is the shared logged-in flag:
 * login sets it last, and logout or any failed call clears it.
 */
using System;
using System.Threading;
using System.Windows.Forms;
using RemotingServer;
using RemotingServer.Interface;

namespace Controller
{
	/// <summary>
	/// Reported in this order by a login that succeeds; LOGIN_FAILED can follow any step, LOGOUT
	/// comes from LogoutWebService, and EXCEPTION from a failed call after login.
	/// </summary>
	public enum RemotingNotifyType
	{
		LOGIN_STEP1,
		LOGIN_STEP2,
		LOGIN_STEP3,
		LOGIN_SUCCESS,
		LOGIN_FAILED,
		LOGOUT,
		EXCEPTION
	}

	public class RemotingControllerCtrlWrapNotifyEventArgs : EventArgs
	{
		private RemotingNotifyType notifyType;

		public RemotingControllerCtrlWrapNotifyEventArgs(RemotingNotifyType notifyType)
		{
			this.notifyType = notifyType;
		}

		public RemotingNotifyType NotifyType { get { return notifyType; } }
	}

	public delegate void Notify(object sender, RemotingControllerCtrlWrapNotifyEventArgs e);

	/// <summary>
	/// The controller's side of the web control server: the SOAP login at the web service URL,
	/// then the controller object the remoting manager hands out for the session key, to which
	/// the controller's data is uploaded and from which the server's messages arrive.
	/// </summary>
	public class RemotingControllerCtrlWrap
	{
		/// <summary>
		/// The object the server calls back; it hands each message to RemotingMessageHandle.
		/// </summary>
		private class MessageCallback : RemotelyDelegatableObject
		{
			/// <summary>
			/// The wrap's handler is read on every message, so setting RemotingMessageHandle after
			/// login still takes effect.
			/// </summary>
			private RemotingControllerCtrlWrap wrap;

			public MessageCallback(RemotingControllerCtrlWrap wrap)
			{
				this.wrap = wrap;
			}

			// Lives as long as the program, so the server can call it at any time.
			public override object InitializeLifetimeService()
			{
				return null;
			}

			protected override void InternalSubmissionCallback(object sender, ControllerEventArgs submitArgs)
			{
				// The local copy keeps a handler that is cleared between the check and the call
				// from causing a null call.
				PostMessageHandle handle = wrap.RemotingMessageHandle;
				if (handle != null)
					handle(sender, submitArgs);
			}
		}

		/// <summary>
		/// Must be set before the login reaches step 2, where it is the address passed to
		/// Activator.GetObject.
		/// </summary>
		private string remotingManagerUrl;
		private PostMessageHandle remotingMessageHandle;
		/// <summary>
		/// Captured by AsyncLoginWebServiceBegin and used by RaiseNotify to post events back to the
		/// starting thread.
		/// </summary>
		private SynchronizationContext uiContext;
		private Thread uiThread;
		private WebControlService.WebControlService webService;
		private IControllerObject controllerObject;
		private IControllerProject controllerProject;
		/// <summary>
		/// Kept so that logout removes the same delegate that login added.
		/// </summary>
		private PostMessageHandle serverMessageHandle;

		public event Notify OnNotify;

		public string RemotingManagerUrl { get { return remotingManagerUrl; } set { remotingManagerUrl = value; } }
		public PostMessageHandle RemotingMessageHandle { get { return remotingMessageHandle; } set { remotingMessageHandle = value; } }
		public bool IsWebServiceLogin { get { return controllerObject != null; } }

		/// <summary>
		/// Logs in on another thread; each step is reported through OnNotify on the caller's
		/// (the form's) thread.
		/// </summary>
		public void AsyncLoginWebServiceBegin(string strWebURL, string strHardwareType, int nHardwareSN, int nPortNumber, string strPassword,
			string strSoftwareType, string strSoftwareCode, string strHardwareCode, int nProjectType)
		{
			// On a thread without a synchronization context this is null, and RaiseNotify then
			// calls handlers directly on the login thread.
			uiContext = SynchronizationContext.Current;
			uiThread = Thread.CurrentThread;
			Thread thread = new Thread(delegate()
			{
				LoginWebService(strWebURL, strHardwareType, nHardwareSN, nPortNumber, strPassword,
					strSoftwareType, strSoftwareCode, strHardwareCode, nProjectType);
			});
			// A background thread does not keep the process alive while a login is still waiting
			// on the server.
			thread.IsBackground = true;
			thread.Start();
		}

		private void LoginWebService(string strWebURL, string strHardwareType, int nHardwareSN, int nPortNumber, string strPassword,
			string strSoftwareType, string strSoftwareCode, string strHardwareCode, int nProjectType)
		{
			try
			{
				RaiseNotify(RemotingNotifyType.LOGIN_STEP1);
				WebControlService.ControllerObject controller = new WebControlService.ControllerObject();
				controller.SoftwareType = strSoftwareType;
				controller.PortNum = nPortNumber;
				controller.AccessPassword = strPassword;
				controller.Project = new WebControlService.ControllerProject();
				controller.Project.ProjectType = nProjectType;
				controller.Project.UserConfig = new WebControlService.UserPreferenceConfig();
				controller.Project.UserConfig.HardwareType = strHardwareType;
				controller.Project.UserConfig.HardwareSN = nHardwareSN;
				controller.Project.UserConfig.ProjectType = nProjectType;

				WebControlService.WebControlService service = new WebControlService.WebControlService(strWebURL);
				// A null key or an unauthenticated key ends the login with LOGIN_FAILED and leaves
				// every field unchanged.
				WebControlService.SessionKey sessionKey = service.Login(controller, strSoftwareCode, strHardwareCode);
				if (sessionKey == null || !sessionKey.IsAuthenticated)
				{
					Console.WriteLine("LoginWebService: not authenticated");
					RaiseNotify(RemotingNotifyType.LOGIN_FAILED);
					return;
				}
				// The header carries the session key on later SOAP calls on this service, such as
				// Logout.
				service.AuthSoapHeaderValue = new WebControlService.AuthSoapHeader();
				service.AuthSoapHeaderValue.Key = sessionKey.Key;
				RaiseNotify(RemotingNotifyType.LOGIN_STEP2);

				IRemotingManager manager = (IRemotingManager)Activator.GetObject(typeof(IRemotingManager), RemotingManagerUrl);
				IControllerObject obj = manager.GetControllerObject(sessionKey.Key);
				IControllerProject project = obj.IProject;
				RaiseNotify(RemotingNotifyType.LOGIN_STEP3);

				// The callback's lease is unlimited because InitializeLifetimeService returns
				// null, so the server can keep calling it.
				serverMessageHandle = new PostMessageHandle(new MessageCallback(this).SubmissionCallback);
				obj.MessageEvent += serverMessageHandle;
				// The fields are stored only once every remote call has succeeded.
				// controllerObject comes last because it is the flag that CallServer checks.
				webService = service;
				controllerProject = project;
				controllerObject = obj;
				RaiseNotify(RemotingNotifyType.LOGIN_SUCCESS);
			}
			catch (Exception e)
			{
				// Any exception during the steps, whether network, remoting or cast, ends the
				// login as LOGIN_FAILED.
				Console.WriteLine("LoginWebService failed: " + e.Message);
				RaiseNotify(RemotingNotifyType.LOGIN_FAILED);
			}
		}

		/// <summary>
		/// Logs out at the server, whether or not it answers, and reports LOGOUT.
		/// </summary>
		public void LogoutWebService()
		{
			// The login is cleared before the remote calls, so other calls stop at once even if
			// the server does not answer.
			IControllerObject obj = controllerObject;
			controllerObject = null;
			if (obj != null)
			{
				try
				{
					obj.MessageEvent -= serverMessageHandle;
					webService.Logout();
				}
				catch (Exception e)
				{
					Console.WriteLine("LogoutWebService: " + e.Message);
				}
			}
			// LOGOUT is raised even when there was no login.
			RaiseNotify(RemotingNotifyType.LOGOUT);
		}

		public void Ping()
		{
			// Reading Key forces one round trip. If it fails, CallServer drops the login and
			// reports EXCEPTION.
			CallServer(delegate { string key = controllerObject.Key; });
		}

		public bool SetAllProjectType(int[] projectTypes)
		{
			return CallServer(delegate { controllerObject.AllValidProjectTypes = projectTypes; });
		}

		public bool SetCurrentProjectType(int nProjectType)
		{
			return CallServer(delegate { controllerProject.ProjectType = nProjectType; });
		}

		public bool InitGroupTable()
		{
			return CallServer(delegate { controllerProject.ClearGroupSignals(); });
		}

		public bool SetGroups(string strGroupName, string[] strSignalNames)
		{
			return CallServer(delegate { controllerProject.AddGroupSignals(strGroupName, strSignalNames); });
		}

		public bool SetAllSignalName(string[] strSignalNames)
		{
			return CallServer(delegate { controllerProject.AllSignalNames = strSignalNames; });
		}

		public bool SetChanUnits(string[] strChanUnits)
		{
			return CallServer(delegate { controllerProject.ChanUnits = strChanUnits; });
		}

		public bool SetAllIntStatus(int[] nIntStatus)
		{
			return CallServer(delegate { controllerProject.IntStatus = nIntStatus; });
		}

		public bool SetAllFloatStatus(float[] fFloatStatus)
		{
			return CallServer(delegate { controllerProject.FloatStatus = fFloatStatus; });
		}

		public bool SetChnStatusInfo(int nChnCount, int nStatusCount)
		{
			return CallServer(delegate { controllerProject.SetChannelStatusInfo(nChnCount, nStatusCount); });
		}

		public bool SetChannelStatus(int nChnNum, float[] fChnStatus)
		{
			return CallServer(delegate { controllerProject.UpdataChannelStatus(nChnNum, fChnStatus); });
		}

		/// <summary>
		/// The signal names the server asks for, or null when it asks for none.
		/// </summary>
		public string[] GetRequestedSignalName()
		{
			// The result stays null when not logged in or when the call fails; an empty array is
			// also returned as null.
			string[] strSignalNames = null;
			CallServer(delegate { strSignalNames = controllerProject.RequestedSignals; });
			return (strSignalNames != null && strSignalNames.Length > 0) ? strSignalNames : null;
		}

		public bool SetRequestedSignalData(string strSigName, byte[] SigBuf)
		{
			bool bRet = false;
			// CallServer runs before bRet is read, so this is true only when the call went through
			// and the server returned true.
			return CallServer(delegate { bRet = controllerProject.SetRequestedSignalData(strSigName, SigBuf); }) && bRet;
		}

		/// <summary>
		/// Makes one call to the server; false when not logged in or the call fails. A failed
		/// call means the connection is lost: the login is dropped and EXCEPTION reported.
		/// </summary>
		private bool CallServer(MethodInvoker call)
		{
			if (controllerObject == null)
				return false;
			try
			{
				call();
				return true;
			}
			catch (Exception e)
			{
				Console.WriteLine("RemotingControllerCtrlWrap: connection lost: " + e.Message);
				// Only the flag is cleared; the message subscription is left as it is.
				controllerObject = null;
				RaiseNotify(RemotingNotifyType.EXCEPTION);
				return false;
			}
		}

		private void RaiseNotify(RemotingNotifyType notifyType)
		{
			Notify handler = OnNotify;
			if (handler == null)
				return;
			RemotingControllerCtrlWrapNotifyEventArgs e = new RemotingControllerCtrlWrapNotifyEventArgs(notifyType);
			// Handlers run directly when there is no context or when already on the starting
			// thread. Otherwise Post queues them, and the caller does not wait.
			if (uiContext == null || Thread.CurrentThread == uiThread)
				handler(this, e);
			else
				uiContext.Post(delegate { handler(this, e); }, null);
		}
	}
}
