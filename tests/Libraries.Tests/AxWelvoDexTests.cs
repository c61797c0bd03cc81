/*
 * Checks the Ax wrapper classes against the DAC doubles. Each test connects a wrapper through
 * Connect, which sets the address and application type, asserts that the double received them, and
 * returns the double that this connect created. The tests then drive calls, events, disconnects
 * and reconnects through the wrapper and read what the double recorded. xUnit builds a new
 * instance for each test, so each test gets fresh wrappers, and they are disposed after it.
 */
using System;
using System.Collections.Generic;
using AxWelvoDex;
using WelvoDex;
using Xunit;

namespace Libraries.Tests
{
	public class AxWelvoDexTests : IDisposable
	{
		private readonly AxNetICmd cmd = new AxNetICmd();
		private readonly AxNetISignal signal = new AxNetISignal();
		private readonly AxNetIStatus status = new AxNetIStatus();

		public void Dispose()
		{
			cmd.Dispose();
			signal.Dispose();
			status.Dispose();
		}

		/// <summary>
		/// Connects the wrapper, checks what its DAC object was told, and hands the object back.
		/// </summary>
		private static D Connect<D>(AxNetIControl ax, Func<bool> connect) where D : DacDouble
		{
			ax.AppComputerIP = "127.0.0.1";
			ax.ApplicationType = APP_TYPE.APP_VCS;
			Assert.True(connect());
			// DacDouble.Last is read right after connect, so the cast hands back the object this
			// connect made; a mismatched D fails the cast.
			Assert.Equal("127.0.0.1 APP_VCS", DacDouble.Last.Connected);
			return (D)DacDouble.Last;
		}

		[Fact]
		public void TheCommandWrapperConnectsAndPassesCallsOn()
		{
			NetICmdDouble dac = Connect<NetICmdDouble>(cmd, cmd.ConnectToServerApp);

			// The double answers with its running call count, so SendCommand returns 1, the void
			// SendWebMsg is call 2, and GetHardwareSN returns 3.
			Assert.Equal(1, cmd.SendCommand(ENUM_SVRCMD.CMD_STARTMEAS));
			cmd.SendWebMsg(200, "ok");
			Assert.Equal(3, cmd.GetHardwareSN());

			Assert.Equal(new[] { "SendCommand CMD_STARTMEAS", "SendWebMsg 200 ok", "GetHardwareSN" }, dac.Calls);
		}

		[Fact]
		public void EachEventIsRaisedWithTheWrapperAsSenderAndItsArguments()
		{
			List<string> got = new List<string>();
			NetISignalDouble signalDac = Connect<NetISignalDouble>(signal, signal.ConnectToServerApp);
			NetIStatusDouble statusDac = Connect<NetIStatusDouble>(status, status.ConnectToServerApp);
			// Comparing the sender with the wrapper records True only when the wrapper, not the
			// DAC double, is the sender.
			signal.OnUpdateSignal += (sender, e) => got.Add((sender == signal) + " update " + e.nSigNum);
			signal.OnAllocSignalReady += (sender, e) => got.Add((sender == signal) + " alloc " + e.nSigNum);
			signal.OnProjectMsg += (sender, e) => got.Add((sender == signal) + " msg " + e.nParam1 + " " + e.nParam2);
			status.OnUpdateStatus += (sender, e) => got.Add((sender == status) + " status " + e.nRunStatus);

			signalDac.Raise(1, 2, 3, 4);
			statusDac.Raise(5);

			Assert.Equal(new[] { "True update 1", "True alloc 2", "True msg 3 4", "True status 5" }, got);
		}

		[Fact]
		public void DisconnectUnhooksTheEventsAndReleasesTheObject()
		{
			NetICmdDouble cmdDac = Connect<NetICmdDouble>(cmd, cmd.ConnectToServerApp);
			NetISignalDouble signalDac = Connect<NetISignalDouble>(signal, signal.ConnectToServerApp);
			NetIStatusDouble statusDac = Connect<NetIStatusDouble>(status, status.ConnectToServerApp);
			int nRaised = 0;
			signal.OnUpdateSignal += delegate { nRaised++; };
			signal.OnAllocSignalReady += delegate { nRaised++; };
			signal.OnProjectMsg += delegate { nRaised++; };
			status.OnUpdateStatus += delegate { nRaised++; };

			// The second round must not reach the released objects.
			for (int i = 0; i < 2; i++)
			{
				cmd.Disconnect();
				signal.Disconnect();
				status.Disconnect();
			}
			signalDac.Raise(1, 2, 3, 4);
			statusDac.Raise(5);

			Assert.Equal(0, nRaised);
			// The command double always reports 1, so 0 shows the wrapper no longer asks the
			// released object.
			Assert.Equal(0, cmd.IsConnected);
			// One disconnect each shows that the second round stopped at the wrapper.
			Assert.Equal(new[] { 1, 1, 1 }, new[] { cmdDac.nDisconnects, signalDac.nDisconnects, statusDac.nDisconnects });
		}

		[Fact]
		public void ConnectingAgainLetsGoOfTheObjectItHad()
		{
			NetISignalDouble first = Connect<NetISignalDouble>(signal, signal.ConnectToServerApp);
			NetISignalDouble second = Connect<NetISignalDouble>(signal, signal.ConnectToServerApp);
			int nRaised = 0;
			signal.OnUpdateSignal += delegate { nRaised++; };

			// The first object was let go on reconnect, so only the second raise counts, and the
			// first object saw one Disconnect.
			first.Raise(1, 2, 3, 4);
			second.Raise(1, 2, 3, 4);

			Assert.Equal(1, nRaised);
			Assert.Equal(1, first.nDisconnects);
		}

		[Fact]
		public void GetIntStatusArrayHandsBackTheOutValue()
		{
			object pRet = null;
			Connect<NetIStatusDouble>(status, status.ConnectToServerApp);

			// The wrapper takes pRet by ref while the double fills it as an out parameter, and the
			// array comes back typed as object.
			Assert.Equal(2, status.GetIntStatusArray(ref pRet));
			Assert.Equal(new[] { 1, 2 }, (int[])pRet);
		}
	}
}
