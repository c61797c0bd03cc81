// Stand-in for the web control server (an ASP.NET web service with a remoting manager, which
// commands the controllers), which can't be had here. One port serves the SOAP login and logout
// at /WebControlService.asmx and the remoting manager at /WebControlService.rem. It prints what
// each controller uploads and reads typed lines:
//   <main id> <sub id>      sends that message to the logged-in controllers (100 7: start measuring)
//   signals <name> ...      sets the signal names the controllers are asked for (none: no request)
using System;
using System.Collections;
using System.IO;
using System.Net;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Http;
using System.Runtime.Serialization.Formatters;
using System.Xml;
using RemotingServer;
using RemotingServer.Interface;

namespace WebControlServer
{
	public class ControllerProject : MarshalByRefObject, IControllerProject
	{
		private string[] allSignalNames;
		private string[] requestedSignals;
		private int projectType;
		private int channelID;
		private int[] intStatus;
		private float[] floatStatus;
		private string[] chanUnits;
		private float[][] channelStatus = new float[0][];

		public override object InitializeLifetimeService() { return null; }

		public string[] AllSignalNames { get { return allSignalNames; } set { allSignalNames = Program.Print("signal names", value); } }
		public string[] RequestedSignals { get { return requestedSignals; } set { requestedSignals = value; } }
		public int ProjectType { get { return projectType; } set { projectType = value; Console.WriteLine("current project type: " + value); } }
		public int ChannelID { get { return channelID; } set { channelID = value; } }
		public int[] IntStatus { get { return intStatus; } set { intStatus = Program.Print("integer status", value); } }
		public float[] FloatStatus { get { return floatStatus; } set { floatStatus = Program.Print("float status", value); } }
		public string[] ChanUnits { get { return chanUnits; } set { chanUnits = Program.Print("channel units", value); } }

		/// <summary>
		/// The status of the channel ChannelID (from 1).
		/// </summary>
		public object[] RequestedStatus
		{
			get { return (channelID < 1 || channelID > channelStatus.Length) ? null : Array.ConvertAll(channelStatus[channelID - 1], f => (object)f); }
		}

		public void AddGroupSignals(string GroupName, string[] SignalNames)
		{
			Program.Print("group " + GroupName, SignalNames);
		}

		public void ClearGroupSignals()
		{
			Console.WriteLine("groups cleared");
		}

		public void SetStatus(int[] newIntStatus, float[] newFloatStatus)
		{
			IntStatus = newIntStatus;
			FloatStatus = newFloatStatus;
		}

		public void UpdataRequestedStatus()
		{
		}

		public void SetChannelStatusInfo(int nChnCount, int nStatusCount)
		{
			Console.WriteLine("channel status table: " + nChnCount + " channels x " + nStatusCount);
			channelStatus = new float[nChnCount][];
			for (int i = 0; i < nChnCount; i++)
				channelStatus[i] = new float[nStatusCount];
		}

		public void UpdataChannelStatus(int nChnNum, float[] ChnStatus)
		{
			channelStatus[nChnNum - 1] = Program.Print("channel " + nChnNum + " status", ChnStatus);
		}

		public int GetChannelCount()
		{
			return channelStatus.Length;
		}

		public bool SetRequestedSignalData(string strSigName, byte[] SigBuf)
		{
			Console.WriteLine("signal data " + strSigName + ": " + SigBuf.Length + " bytes");
			return true;
		}
	}

	public class ControllerObject : MarshalByRefObject, IControllerObject
	{
		private ControllerProject project = new ControllerProject();
		private string key;
		private string softwareType;
		private int softwareVersion;
		private int[] allValidProjectTypes;

		public ControllerObject(string key, string softwareType)
		{
			this.key = key;
			this.softwareType = softwareType;
		}

		public event PostMessageHandle MessageEvent;

		public override object InitializeLifetimeService() { return null; }

		public IControllerProject IProject { get { return project; } }
		public string Key { get { return key; } }
		public string SoftwareType { get { return softwareType; } set { softwareType = value; } }
		public int SoftwareVersion { get { return softwareVersion; } set { softwareVersion = value; } }
		public int[] AllValidProjectTypes { get { return allValidProjectTypes; } set { allValidProjectTypes = Program.Print("project types", value); } }

		/// <summary>
		/// Hands the message to each controller that listens; false when none took it.
		/// </summary>
		public bool Post(ControllerEventArgs e)
		{
			PostMessageHandle handler = MessageEvent;
			if (handler == null)
				return false;
			try
			{
				handler(this, e);
				return true;
			}
			catch (Exception ex)
			{
				Console.WriteLine("controller " + key + " can't be reached: " + ex.Message);
				return false;
			}
		}
	}

	public class RemotingManager : MarshalByRefObject, IRemotingManager
	{
		public override object InitializeLifetimeService() { return null; }

		public IControllerObject GetControllerObject(string SessionKey)
		{
			lock (Program.Sessions)
				return (ControllerObject)Program.Sessions[SessionKey];
		}
	}

	public static class Program
	{
		private const string Tempuri = "http://tempuri.org/";
		public static readonly Hashtable Sessions = new Hashtable();
		private static string accessPassword;

		public static void Main(string[] args)
		{
			if (args.Length < 2)
			{
				Console.WriteLine("usage: WebControlServer.exe <port> <access password>");
				return;
			}
			Start(int.Parse(args[0]), args[1]);
			Console.WriteLine("web control server at http://localhost:" + args[0] + "/WebControlService.asmx");
			string line;
			while ((line = Console.ReadLine()) != null)
				Command(line.Trim());
		}

		/// <summary>
		/// Serves the web service and the remoting manager on the port.
		/// </summary>
		public static void Start(int nPort, string strPassword)
		{
			accessPassword = strPassword;
			IDictionary props = new Hashtable();
			props["name"] = "WebControlServer";
			props["port"] = nPort;
			props["machineName"] = "localhost";
			SoapServerFormatterSinkProvider serverProvider = new SoapServerFormatterSinkProvider();
			serverProvider.TypeFilterLevel = TypeFilterLevel.Full;
			ChannelServices.RegisterChannel(new HttpChannel(props, new SoapClientFormatterSinkProvider(), serverProvider), false);
			RemotingServices.Marshal(new RemotingManager(), "WebControlService.rem");

			HttpListener listener = new HttpListener();
			listener.Prefixes.Add("http://*:" + nPort + "/WebControlService.asmx/");
			listener.Start();
			listener.BeginGetContext(OnSoapRequest, listener);
		}

		public static void Command(string line)
		{
			string[] words = line.Split(new char[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
			int nMainID, nSubID;
			if (words.Length > 0 && words[0] == "signals")
			{
				string[] names = new string[words.Length - 1];
				Array.Copy(words, 1, names, 0, names.Length);
				foreach (ControllerObject controller in SessionList())
					controller.IProject.RequestedSignals = (names.Length > 0) ? names : null;
				Print("requested signals", names);
			}
			else if (words.Length == 2 && int.TryParse(words[0], out nMainID) && int.TryParse(words[1], out nSubID))
			{
				ControllerEventArgs e = new ControllerEventArgs();
				e.MainID = nMainID;
				e.SubID = nSubID;
				e.TimeTicks = DateTime.Now.Ticks;
				foreach (ControllerObject controller in SessionList())
					Console.WriteLine("message " + nMainID + " " + nSubID + (controller.Post(e) ? " sent to " : " not taken by ") + controller.Key);
			}
			else if (line.Length > 0)
				Console.WriteLine("type '<main id> <sub id>' or 'signals <name> ...'");
		}

		private static ControllerObject[] SessionList()
		{
			lock (Sessions)
			{
				ControllerObject[] list = new ControllerObject[Sessions.Count];
				Sessions.Values.CopyTo(list, 0);
				return list;
			}
		}

		internal static T[] Print<T>(string what, T[] values)
		{
			Console.WriteLine(what + ": " + ((values == null) ? "(none)" : string.Join(", ", Array.ConvertAll(values, v => v.ToString()))));
			return values;
		}

		/// <summary>
		/// Answers the SOAP calls Login and Logout.
		/// </summary>
		private static void OnSoapRequest(IAsyncResult ar)
		{
			HttpListener listener = (HttpListener)ar.AsyncState;
			HttpListenerContext context = listener.EndGetContext(ar);
			listener.BeginGetContext(OnSoapRequest, listener);
			XmlDocument request = new XmlDocument();
			request.Load(context.Request.InputStream);
			XmlNamespaceManager ns = new XmlNamespaceManager(request.NameTable);
			ns.AddNamespace("t", Tempuri);
			string body;
			if (request.SelectSingleNode("//t:Login", ns) != null)
				body = "<LoginResponse xmlns=\"" + Tempuri + "\"><LoginResult>" + Login(request, ns) + "</LoginResult></LoginResponse>";
			else if (request.SelectSingleNode("//t:Logout", ns) != null)
			{
				XmlNode key = request.SelectSingleNode("//t:AuthSoapHeader/t:Key", ns);
				lock (Sessions)
					Sessions.Remove((key == null) ? "" : key.InnerText);
				Console.WriteLine("logout " + ((key == null) ? "" : key.InnerText));
				body = "<LogoutResponse xmlns=\"" + Tempuri + "\" />";
			}
			else
			{
				context.Response.StatusCode = 400;
				context.Response.Close();
				return;
			}
			byte[] reply = System.Text.Encoding.UTF8.GetBytes("<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body>"
				+ body + "</soap:Body></soap:Envelope>");
			context.Response.ContentType = "text/xml; charset=utf-8";
			context.Response.ContentLength64 = reply.Length;
			context.Response.OutputStream.Write(reply, 0, reply.Length);
			context.Response.Close();
		}

		/// <summary>
		/// A session for a controller that gives the access password; the SessionKey's fields.
		/// </summary>
		private static string Login(XmlDocument request, XmlNamespaceManager ns)
		{
			XmlNode controller = request.SelectSingleNode("//t:Login/t:controller", ns);
			string strPassword = Text(controller, "t:AccessPassword", ns);
			bool bAuthenticated = (strPassword == accessPassword);
			string key = bAuthenticated ? Guid.NewGuid().ToString() : "";
			Console.WriteLine("login " + Text(controller, "t:SoftwareType", ns) + " hardware " + Text(controller, "t:Project/t:UserConfig/t:HardwareType", ns)
				+ " (" + Text(controller, "t:Project/t:UserConfig/t:HardwareSN", ns) + ") port " + Text(controller, "t:PortNum", ns)
				+ ": " + (bAuthenticated ? "session " + key : "wrong password"));
			if (bAuthenticated)
				lock (Sessions)
					Sessions[key] = new ControllerObject(key, Text(controller, "t:SoftwareType", ns));
			return "<IsAuthenticated>" + XmlConvert.ToString(bAuthenticated) + "</IsAuthenticated><Key>" + key + "</Key><ExpirationDateTime>"
				+ XmlConvert.ToString(DateTime.Now.AddHours(8), XmlDateTimeSerializationMode.Local) + "</ExpirationDateTime>";
		}

		private static string Text(XmlNode node, string xpath, XmlNamespaceManager ns)
		{
			XmlNode found = (node == null) ? null : node.SelectSingleNode(xpath, ns);
			return (found == null) ? null : found.InnerText;
		}
	}
}
