/*
 * Checks the rules the Controller's jobs rest on, mostly without the server: how the remoting URL
 * is derived, config defaults, argument parsing, tray text limits, the reaction to each wrap
 * notice, notices raised from other threads, and which server messages reach the DAC application.
 * Each form test builds its own config copy through Host.NewForm, often with a text edit, and
 * disposes the form at the end. AppSettingsManagerTests covers the comma-list settings store.
 * xUnit makes a new instance of that class for each test, so every test gets a fresh temporary
 * config file, which Dispose deletes.
 */
using System;
using System.IO;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using AppConfiguration;
using RemotingServer;
using Xunit;

namespace Controller.Tests
{
	/// <summary>
	/// The rules the Controller's jobs rest on.
	/// </summary>
	public class ControllerRuleTests
	{
		/// <summary>
		/// For a .asmx URL, the host and port are kept and only the extension changes, to the one
		/// of the wellknown entry's url (.rem or .soap). For any other extension the configured url
		/// comes back as written. With no wellknown entry the result is null.
		/// </summary>
		[Fact]
		public void RemotingUrlIsDerivedFromTheWebServiceUrl()
		{
			frmMain form = Host.NewForm(text => Regex.Replace(text, "url=\"[^\"]*\"", "url=\"http://w/W.rem\""));
			Assert.Equal("http://h:81/W.rem", form.GetRemotingManagerUrlFromWebServiceURL("http://h:81/W.asmx"));
			Assert.Equal("http://w/W.rem", form.GetRemotingManagerUrlFromWebServiceURL("http://h:81/W.aspx"));
			form.Dispose();

			form = Host.NewForm(text => Regex.Replace(text, "url=\"[^\"]*\"", "url=\"http://w/W.soap\""));
			Assert.Equal("http://h:81/W.soap", form.GetRemotingManagerUrlFromWebServiceURL("http://h:81/W.asmx"));
			form.Dispose();

			form = Host.NewForm(text => text.Replace("<wellknown ", "<unknown "));
			Assert.Null(form.GetRemotingManagerUrlFromWebServiceURL("http://h:81/W.asmx"));
			form.Dispose();
		}

		[Fact]
		public void ConfigDefaultsAndAppType()
		{
			frmMain form = Host.NewForm(text => text.Replace("<add key=\"WebServiceURL\"", "<add key=\"Other\"").Replace("<add key=\"AppIP\"", "<add key=\"Other2\"")
				.Replace("\"AppType\" value=\"RTPRO\"", "\"AppType\" value=\"VCS\""));
			Assert.Equal("http://localhost/WebControlService/WebControlService.asmx", form.strWebURL);
			Assert.Equal("127.0.0.1", form.strDacSvr);
			Assert.Equal(WelvoDex.APP_TYPE.APP_VCS, form.eAppType);
			Assert.Equal("http://localhost/WebControlService/WebControlService.rem", form.ControllerCtrlWrap.RemotingManagerUrl);
			form.Dispose();
		}

		[Fact]
		public void ArgumentsJoinASplitUrlAndSelectVcs()
		{
			frmMain form = Host.NewForm();
			form.InitPrjParamsWithArgs(new string[] { "VCS", "12", "7001", "s", "h", "pw", "http://h/My", "Service.asmx" });
			Assert.Equal(WelvoDex.APP_TYPE.APP_VCS, form.eAppType);
			Assert.Equal(new IntPtr(12), form.WinMsgSender.PrjWinHandle);
			Assert.Equal(7001, form.PortNumber);
			Assert.Equal("http://h/My Service.asmx", form.strWebURL);
			Assert.Equal("http://h/My Service.rem", form.ControllerCtrlWrap.RemotingManagerUrl);
			form.Dispose();
		}

		/// <summary>
		/// The hardware serial of -1 gives the "(-1)" suffix. A 13-character type gives 63
		/// characters, which are kept as they are. A 14-character type would give 64, so the two
		/// spaces after the colons are dropped, giving 62. A 16-character type would give 66, and
		/// 64 without the spaces, so the first line goes instead and the spaces stay, giving 49.
		/// </summary>
		[Theory]
		[InlineData(13, "WebCom Indicator\nApplication: RTPRO\nHardware: 0123456789012(-1)")]
		[InlineData(14, "WebCom Indicator\nApplication:RTPRO\nHardware:01234567890123(-1)")]
		[InlineData(16, "Application: RTPRO\nHardware: 0123456789012345(-1)")]
		public void TrayTextIsShortenedFrom64And66Characters(int nTypeLength, string expected)
		{
			frmMain form = Host.NewForm();
			Assert.True(form.ConnectNetIntegrator());
			form.SoftwareType = "RTPRO";
			form.HardwareSN = -1;
			form.HardwareType = "0123456789012345".Substring(0, nTypeLength);
			Host.Call(form, "AfterLoginSuccessed");
			Assert.Equal(expected, ((NotifyIcon)Host.Get(form, "notifyIcon1")).Text);
			form.DisconnectNetIntegrator();
			form.Dispose();
		}

		/// <summary>
		/// A login step moves the bar to its step number and keeps the form and tray icon shown.
		/// Failure, logout and exception each print their web message to the DAC application and
		/// hide both.
		/// </summary>
		[Theory]
		[InlineData(RemotingNotifyType.LOGIN_STEP1, 1, null)]
		[InlineData(RemotingNotifyType.LOGIN_STEP3, 3, null)]
		[InlineData(RemotingNotifyType.LOGIN_FAILED, 0, "web message 400 WebCom failed")]
		[InlineData(RemotingNotifyType.LOGOUT, 0, "web message 300 WebCom disconnected.")]
		[InlineData(RemotingNotifyType.EXCEPTION, 0, "web message 400 Network error.")]
		public void EachNotifyMovesTheProgressOrTellsTheDacApplicationAndEnds(RemotingNotifyType type, int nProgress, string message)
		{
			frmMain form = Host.NewForm();
			form.Show();
			Assert.True(form.ConnectNetIntegrator());
			Host.Call(form, "OnWrapNotify", form.ControllerCtrlWrap, new RemotingControllerCtrlWrapNotifyEventArgs(type));
			Assert.Equal(nProgress, ((ProgressBar)Host.Get(form, "progressBar1")).Value);
			Assert.Equal(message == null, form.Visible);
			Assert.Equal(message == null, ((NotifyIcon)Host.Get(form, "notifyIcon1")).Visible);
			if (message != null)
				Assert.True(Host.Printed(message), Host.Output);
			form.Dispose();
		}

		/// <summary>
		/// The login is begun on a thread that installs a Host.ThreadContext and then ends, so a
		/// notice sent to that context has no thread left to run it. With the server made
		/// unreachable, Ping raises a notice from another thread and must still return within five
		/// seconds.
		/// </summary>
		[Fact]
		public void ANoticeFromAnotherThreadAfterTheFormsThreadEndedDoesNotBlock()
		{
			RemotingControllerCtrlWrap wrap = new RemotingControllerCtrlWrap();
			wrap.OnNotify += delegate { };
			Thread formThread = new Thread(delegate()
			{
				SynchronizationContext.SetSynchronizationContext(new Host.ThreadContext());
				wrap.AsyncLoginWebServiceBegin("http://127.0.0.1:1/WebControlService.asmx", "Simulation", 1, 7000, "secret", "RTPRO", "a", "b", 0);
			});
			formThread.Start();
			formThread.Join();
			Host.LoseServer(wrap);

			Thread ping = new Thread(wrap.Ping);
			ping.Start();
			Assert.True(ping.Join(5000));
		}

		/// <summary>
		/// Each MainID from 101 to 103 gets a SubID offset from CMD_STARTPREVIEW, so a message
		/// passed on by mistake would print a different command name. Only MainID 100, carrying
		/// CMD_STARTPREVIEW itself, may reach the DAC application.
		/// </summary>
		[Fact]
		public void OnlyMainId100IsSentAsACommand()
		{
			frmMain form = Host.NewForm();
			Assert.True(form.ConnectNetIntegrator());
			foreach (int nMainID in new int[] { 101, 102, 103, 100 })
			{
				ControllerEventArgs e = new ControllerEventArgs();
				e.MainID = nMainID;
				e.SubID = nMainID - 100 + (int)WelvoDex.ENUM_SVRCMD.CMD_STARTPREVIEW;
				form.Remoting_OnWebServicePostMessage(null, e);
			}
			Assert.True(Host.WaitFor(() => Host.Printed("command CMD_STARTPREVIEW")));
			Assert.False(Host.Printed("command CMD_STOPPREVIEW"));
			Assert.False(Host.Printed("command CMD_CONTROLS_CONTINUESCHEDULE"));
			form.DisconnectNetIntegrator();
			form.Dispose();
		}
	}

	/// <summary>
	/// The comma-list settings store over a .config file.
	/// </summary>
	public class AppSettingsManagerTests : IDisposable
	{
		private string file = Path.GetTempFileName();
		private AppSettingsManager settings;

		/// <summary>
		/// After XML decoding, the List value in the file reads a,b&amp;amp;comma;c,d, where
		/// &amp;amp;comma; stands for a comma inside one item.
		/// </summary>
		public AppSettingsManagerTests()
		{
			File.WriteAllText(file, "<configuration><appSettings><add key=\"List\" value=\"a,b&amp;amp;comma;c,d\" /><add key=\"N\" value=\"42\" /></appSettings>"
				+ "<other><item name=\"x\" /></other></configuration>");
			settings = new AppSettingsManager(file);
		}

		public void Dispose()
		{
			File.Delete(file);
		}

		[Fact]
		public void GetsPlainTypedAndListValues()
		{
			// GetValue without a type gives the raw text. A typed read turns each escaped comma
			// into a plain one. GetValues splits on the plain commas first and then unescapes,
			// which yields the three items a, b,c and d.
			Assert.Equal("a,b&amp;comma;c,d", settings.GetValue("List"));
			Assert.Equal("a,b,c,d", settings.GetValue("List", typeof(string)));
			Assert.Equal(42, settings.GetValue("N", typeof(int)));
			Assert.Equal(new object[] { "a", "b,c", "d" }, settings.GetValues("List", typeof(string)));
			Assert.Null(settings.GetValue("Missing"));
			Assert.Null(settings.GetValues("Missing", typeof(string)));
			Assert.True(settings.KeyExists("N"));
			// ValueExists trims the value and matches whole items, so " d " and "b,c" are found
			// but "b" is not.
			Assert.True(settings.ValueExists("List", " d "));
			Assert.False(settings.ValueExists("List", "b"));
			Assert.True(settings.ValueExists("List", "b,c"));
			Assert.Equal("x", settings.GetSingleElement("//configuration/other/item").GetAttribute("name"));
			Assert.Null(settings.GetSingleElement("//configuration/none"));
		}

		/// <summary>
		/// AddValues appends only e, because d and b,c are already items. The change stays pending
		/// until Save.
		/// </summary>
		[Fact]
		public void AddsNewKeysAndValuesOnce()
		{
			settings.AddValue("New", "p,q");
			settings.AddValues("List", new object[] { "d", "e", "b,c" });
			Assert.Equal("p,q", settings.GetValue("New", typeof(string)));
			Assert.Equal("a,b&amp;comma;c,d,e", settings.GetValue("List"));
			Assert.True(settings.HasPendingChanges);
		}

		[Fact]
		public void ReplacesInThreeForms()
		{
			settings.Replace("N", " 7 ");
			Assert.Equal("7", settings.GetValue("N"));
			settings.Replace("N", new object[] { 1, 2, 1 });
			Assert.Equal("1,2", settings.GetValue("N"));
			settings.Replace("N", new object[] { "1,5", 2 });
			Assert.Equal(new object[] { "1,5", "2" }, settings.GetValues("N", typeof(string)));
			settings.Replace("List", "d", "z");
			settings.Replace("List", "b,c", "y");
			Assert.Equal("a,y,z", settings.GetValue("List"));
			Assert.Throws<ApplicationException>(() => settings.Replace("List", "nope", "z"));
			Assert.Throws<ApplicationException>(() => settings.Replace("Missing", "z"));
		}

		[Fact]
		public void RemovesKeysAndSingleValues()
		{
			settings.RemoveValue("List", "b,c");
			Assert.Equal("a,d", settings.GetValue("List"));
			settings.RemoveValue("List", "a");
			settings.RemoveValue("List", "d");
			Assert.Equal("", settings.GetValue("List"));
			settings.AddValue("List", "e");
			Assert.Equal("e", settings.GetValue("List"));
			settings.Remove("N");
			Assert.False(settings.KeyExists("N"));
		}

		[Fact]
		public void SavesOnlyWhenDirtyAbandonsChangesAndAFailedFinalSaveEndsNothing()
		{
			DateTime written = new DateTime(2000, 1, 1, 0, 0, 0, DateTimeKind.Utc);
			File.SetLastWriteTimeUtc(file, written);
			settings.Save();
			Assert.Equal(written, File.GetLastWriteTimeUtc(file));

			settings.Replace("N", "8");
			settings.AbandonChanges();
			Assert.Equal("42", settings.GetValue("N"));
			Assert.False(settings.HasPendingChanges);

			settings.Replace("N", "9");
			settings.Save();
			Assert.False(settings.HasPendingChanges);
			Assert.Equal("9", new AppSettingsManager(file).GetValue("N"));

			settings.Replace("N", "10");
			File.Delete(file);
			Directory.CreateDirectory(file);
			typeof(AppSettingsManager).GetMethod("Finalize", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(settings, null);
			GC.SuppressFinalize(settings);
			Directory.Delete(file);
		}
	}
}
