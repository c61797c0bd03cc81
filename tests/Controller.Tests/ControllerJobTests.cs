using System;
using System.Reflection;
using System.Windows.Forms;
using RemotingServer;
using Xunit;

namespace Controller.Tests
{
	/// <summary>
	/// One test a job, through the form and the wrap as the program joins them.
	/// </summary>
	public class ControllerJobTests
	{
		/// <summary>
		/// LoggedIn has already waited for web message 200, so the login's uploads are on the
		/// server's ControllerObject. Host.Session finds that object by the key of the remote
		/// object the wrap holds.
		/// </summary>
		[Fact]
		public void StartConnectsLogsInUploadsAndHidesToTheTray()
		{
			frmMain form = Host.LoggedIn();
			WebControlServer.ControllerObject session = Host.Session(form);
			// The controller sets these values through the remoting proxies. GetChannelCount is
			// the row count SetChannelStatusInfo made, so 2 means the table was sized for two
			// channels.
			Assert.Equal(new int[] { 0, 1, 2, 3, 4 }, session.AllValidProjectTypes);
			Assert.Equal((int)WelvoDex.ENUM_PRJMODE.RT_MPS_FFT, session.IProject.ProjectType);
			Assert.Equal("input1(t)", session.IProject.AllSignalNames[0]);
			Assert.Equal(new string[] { "V", "V" }, session.IProject.ChanUnits);
			Assert.Equal(2, session.IProject.GetChannelCount());
			// A full login leaves the bar at 4, one past the 3 that a LOGIN_STEP3 notice alone
			// gives in ControllerRuleTests.
			Assert.Equal(4, ((ProgressBar)Host.Get(form, "progressBar1")).Value);
			// Only the start of the tray text is checked, up to the bracket that opens the
			// hardware serial.
			Assert.StartsWith("WebCom Indicator\nApplication: RTPRO\nHardware: Simulation(", ((NotifyIcon)Host.Get(form, "notifyIcon1")).Text);
			Assert.False(form.Visible);
			// After a successful login, the form's config copy must hold the remoting manager URL
			// with this server's port.
			Assert.Contains("127.0.0.1:" + Host.Port + "/WebControlService.rem", System.IO.File.ReadAllText(Host.ConfigFile));
			form.Close();
		}

		[Fact]
		public void FewerThanSevenArgumentsEndAtOnce()
		{
			int nForms = Application.OpenForms.Count;
			typeof(frmMain).GetMethod("Main", BindingFlags.NonPublic | BindingFlags.Static).Invoke(null, new object[] { new string[] { "RTPro", "0", "7000", "a", "b", "secret" } });
			Assert.Equal(nForms, Application.OpenForms.Count);
		}

		[Fact]
		public void RefusedLoginSends400AndEnds()
		{
			frmMain form = Host.NewForm();
			form.InitPrjParamsWithArgs(Host.Args("wrong"));
			form.Show();
			Button cancel = (Button)Host.Get(form, "btnCancel");
			// While the login runs, the Cancel button must lie wholly inside the client area at a
			// height of 22.
			Assert.True(form.ClientRectangle.Contains(cancel.Bounds));
			Assert.Equal(22, cancel.Height);
			Assert.True(Host.WaitFor(() => Host.Printed("web message 400 WebCom failed to connect")), Host.Output);
			Assert.True(Host.WaitFor(() => !form.Visible));
			Assert.False(form.IsWebServiceLogin);
		}

		[Fact]
		public void UnreachableDacApplicationIsDisconnectedWithoutLogin()
		{
			frmMain form = Host.NewForm(text => text.Replace("\"AppIP\" value=\"127.0.0.1\"", "\"AppIP\" value=\"dac.invalid\""));
			form.InitPrjParamsWithArgs(Host.Args("secret"));
			Assert.False((bool)Host.Call(form, "DoConnection"));
			Assert.False(form.IsNetIntegratorConnected);
			Assert.Equal("Disconnected", form.HardwareType);
			Assert.False(Host.WaitFor(() => Host.Printed("login "), 500));
			form.Close();
		}

		[Fact]
		public void ServerCommandReachesTheDacApplication()
		{
			frmMain form = Host.LoggedIn();
			WebControlServer.Program.Command("100 7");
			Assert.True(Host.WaitFor(() => Host.Printed("command CMD_STARTMEAS")), Host.Output);
			form.Close();
		}

		[Fact]
		public void RequestedSignalBytesAreUploaded()
		{
			frmMain form = Host.LoggedIn();
			WebControlServer.Program.Command("signals input2(t)");
			Assert.True(Host.WaitFor(() => Host.Printed("signal data input2(t): 1024 bytes")), Host.Output);
			WebControlServer.Program.Command("signals");
			form.Close();
		}

		[Fact]
		public void StatusIsUploadedOnEachUpdate()
		{
			frmMain form = Host.LoggedIn();
			RemotingServer.Interface.IControllerProject project = Host.Session(form).IProject;
			project.ChanUnits = null;
			project.IntStatus = null;
			project.ChannelID = 2;
			Assert.True(Host.WaitFor(() => project.ChanUnits != null && project.IntStatus != null));
			Assert.Equal(2, project.RequestedStatus.Length);
			form.Close();
		}

		[Fact]
		public void NewProjectUploadsTheSignalListAgain()
		{
			frmMain form = Host.LoggedIn();
			RemotingServer.Interface.IControllerProject project = Host.Session(form).IProject;
			project.AllSignalNames = null;
			form.SendCommand((int)WelvoDex.ENUM_SVRCMD.CMD_NEWPRJ);
			Assert.True(Host.WaitFor(() => project.AllSignalNames != null));
			Assert.Equal(4, project.AllSignalNames.Length);
			form.Close();
		}

		[Fact]
		public void ProjectRunToEndLogsOutAndEnds()
		{
			frmMain form = Host.LoggedIn();
			string key = Host.Session(form).Key;
			WebControlServer.Program.Command("100 9");
			Assert.True(Host.WaitFor(() => !form.Visible && !form.IsNetIntegratorConnected), Host.Output);
			Assert.False(WebControlServer.Program.Sessions.ContainsKey(key));
		}

		[Fact]
		public void FailedPingSends400AndEnds()
		{
			frmMain form = Host.LoggedIn();
			// The server's objects live in this process; the wrap is handed one that can't be
			// reached instead.
			Host.LoseServer(form.ControllerCtrlWrap);
			form.ControllerCtrlWrap.Ping();
			Assert.True(Host.WaitFor(() => Host.Printed("web message 400 Network error. WebCom disconnected.")), Host.Output);
			Assert.False(form.IsWebServiceLogin);
			form.Close();
		}

		[Fact]
		public void MenuConnectsAndLogsInThroughTheDialogThenLogsOut()
		{
			frmMain form = Host.NewForm();
			MenuItem connect = (MenuItem)Host.Get(form, "menuItem3"), login = (MenuItem)Host.Get(form, "menuItem2");
			Assert.Same(form.Menu, connect.GetMainMenu());
			Host.Call(form, "OnPopupControllerConnect", connect, EventArgs.Empty);
			Assert.False(((MenuItem)Host.Get(form, "miDisconnect")).Enabled);
			((MenuItem)Host.Get(form, "miConnect")).PerformClick();
			Host.Call(form, "OnPopupWebServiceLogin", login, EventArgs.Empty);
			Assert.True(((MenuItem)Host.Get(form, "miLogin")).Enabled);
			Assert.False(((MenuItem)Host.Get(form, "miLogout")).Enabled);

			Timer answer = new Timer();
			answer.Interval = 50;
			answer.Tick += delegate
			{
					foreach (Form open in Application.OpenForms)
				{
					LoginWeb dialog = open as LoginWeb;
					if (dialog == null || !dialog.Visible)
						continue;
					answer.Stop();
					dialog.WebURL = Host.Url;
					dialog.UserID = "operator";
					dialog.Password = "secret";
					dialog.DialogResult = DialogResult.OK;
					return;
				}
			};
			answer.Start();
			((MenuItem)Host.Get(form, "miLogin")).PerformClick();
			Assert.True(Host.WaitFor(() => Host.Printed("web message 200")), Host.Output);
			// The user name typed into the dialog must be saved to the config copy.
			Assert.Contains("value=\"operator\"", System.IO.File.ReadAllText(Host.ConfigFile));
			string key = Host.Session(form).Key;

			((MenuItem)Host.Get(form, "miLogout")).PerformClick();
			// There is no wait here, so logout must print 300 before PerformClick returns.
			Assert.True(Host.Printed("web message 300"));
			Assert.False(WebControlServer.Program.Sessions.ContainsKey(key));
			form.Close();
		}

		[Fact]
		public void ExitLogsOutAndDisconnects()
		{
			frmMain form = Host.LoggedIn();
			string key = Host.Session(form).Key;
			((MenuItem)Host.Get(form, "App_Exit")).PerformClick();
			Assert.False(WebControlServer.Program.Sessions.ContainsKey(key));
			Assert.False(form.IsNetIntegratorConnected);
		}
	}
}
