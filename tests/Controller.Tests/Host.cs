using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using AppConfiguration;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Controller.Tests
{
	/// <summary>
	/// Joins the Controller's form to its hosts as the program does: the DAC application
	/// stand-in beside it, and the web control server stand-in started in this process. The
	/// form's settings come from a copy of Controller.exe.config.
	/// </summary>
	internal static class Host
	{
		private static readonly StringBuilder output = new StringBuilder();
		internal static readonly int Port;
		internal static string ConfigFile;

		static Host()
		{
			TextWriter console = Console.Out;
			Console.SetOut(TextWriter.Synchronized(new Tee(console)));
			System.Runtime.Remoting.RemotingConfiguration.Configure(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Controller.exe.config"), false);
			TcpListener free = new TcpListener(IPAddress.Loopback, 0);
			free.Start();
			Port = ((IPEndPoint)free.LocalEndpoint).Port;
			free.Stop();
			WebControlServer.Program.Start(Port, "secret");
		}

		internal static string Url { get { return "http://127.0.0.1:" + Port + "/WebControlService.asmx"; } }

		internal static string[] Args(string password)
		{
			return new string[] { "RTPro", "0", "7000", "1111-2222", "3333-4444", password, Url };
		}

		/// <summary>
		/// A new form on settings from a fresh copy of the program's config, edited by edit.
		/// </summary>
		internal static frmMain NewForm(Func<string, string> edit = null)
		{
			// Takes the quit messages an earlier test's Application.Exit left, before a modal
			// loop could: Mono's first modal loop ends on a quit still pending, so a short one
			// runs here.
			Application.DoEvents();
			using (Form taker = new Form())
			using (System.Windows.Forms.Timer close = new System.Windows.Forms.Timer())
			{
				close.Interval = 50;
				close.Tick += delegate { taker.Close(); };
				close.Start();
				taker.ShowDialog();
			}
			SynchronizationContext.SetSynchronizationContext(new ThreadContext());
			ConfigFile = Path.GetTempFileName();
			string text = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Controller.exe.config"));
			File.WriteAllText(ConfigFile, (edit == null) ? text : edit(text));
			typeof(AppSettingsManager).GetField("asm", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, new AppSettingsManager(ConfigFile));
			lock (output)
				output.Length = 0;
			return new frmMain();
		}

		/// <summary>
		/// The form as the DAC application starts it, shown, and logged in (its DAC application
		/// received web message 200).
		/// </summary>
		internal static frmMain LoggedIn()
		{
			frmMain form = NewForm();
			form.InitPrjParamsWithArgs(Args("secret"));
			form.Show();
			Assert.True(WaitFor(() => Printed("web message 200")), Output);
			return form;
		}

		/// <summary>
		/// What the stand-ins printed since the form was made.
		/// </summary>
		internal static string Output { get { lock (output) return output.ToString(); } }

		internal static bool Printed(string text)
		{
			return Output.Contains(text);
		}

		/// <summary>
		/// Pumps the form's messages until done holds or the time is up; returns done.
		/// </summary>
		internal static bool WaitFor(Func<bool> done, int nMilliseconds = 10000)
		{
			DateTime end = DateTime.Now.AddMilliseconds(nMilliseconds);
			while (!done() && DateTime.Now < end)
			{
				Application.DoEvents();
				Thread.Sleep(10);
			}
			return done();
		}

		internal static object Get(object obj, string name)
		{
			return obj.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(obj);
		}

		internal static object Call(object obj, string name, params object[] args)
		{
			return obj.GetType().GetMethod(name, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(obj, args);
		}

		/// <summary>
		/// Hands the wrap a server object that can't be reached, as a lost connection leaves it.
		/// </summary>
		internal static void LoseServer(RemotingControllerCtrlWrap wrap)
		{
			typeof(RemotingControllerCtrlWrap).GetField("controllerObject", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(wrap,
				Activator.GetObject(typeof(RemotingServer.Interface.IControllerObject), "http://127.0.0.1:1/WebControlService.rem"));
		}

		internal static WebControlServer.ControllerObject Session(frmMain form)
		{
			object wrap = form.ControllerCtrlWrap;
			RemotingServer.Interface.IControllerObject obj = (RemotingServer.Interface.IControllerObject)Get(wrap, "controllerObject");
			return (WebControlServer.ControllerObject)WebControlServer.Program.Sessions[obj.Key];
		}

		/// <summary>
		/// Runs posted work on the thread that made it, as the program's one UI thread does
		/// (Mono's own context runs it on the first thread that made one).
		/// </summary>
		internal class ThreadContext : SynchronizationContext
		{
			private Control control = new Control();

			public ThreadContext()
			{
				control.CreateControl();
			}

			public override void Send(SendOrPostCallback d, object state)
			{
				control.Invoke(d, state);
			}

			public override void Post(SendOrPostCallback d, object state)
			{
				control.BeginInvoke(d, state);
			}
		}

		private class Tee : TextWriter
		{
			private TextWriter console;

			public Tee(TextWriter console)
			{
				this.console = console;
			}

			public override Encoding Encoding { get { return console.Encoding; } }

			public override void Write(char value)
			{
				lock (output)
					output.Append(value);
			}
		}
	}
}
