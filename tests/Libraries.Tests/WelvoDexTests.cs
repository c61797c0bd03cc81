/*
 * Tests the WelvoDex event providers and sink helpers against ConnectionPointDouble. Handlers add
 * labelled strings to got, so assertions read the order of calls. The double's Finds and Unadvised
 * lists show when a provider looked up the connection point and which cookies it released. xUnit
 * builds a new instance per test, so cp and got start empty each time.
 */
using System.Collections.Generic;
using WelvoDex;
using Xunit;

namespace Libraries.Tests
{
	public class WelvoDexTests
	{
		private readonly ConnectionPointDouble cp = new ConnectionPointDouble();
		private readonly List<string> got = new List<string>();
		private readonly _INetISignalEvents_OnUpdateSignalEventHandler onUpdate;
		private readonly _INetISignalEvents_OnAllocSignalReadyEventHandler onAlloc;
		private readonly _INetISignalEvents_OnProjectMsgEventHandler onMsg;
		private readonly _INetIStatusEvents_OnUpdateStatusEventHandler onStatus;

		public WelvoDexTests()
		{
			onUpdate = n => got.Add("update " + n);
			onAlloc = n => got.Add("alloc " + n);
			onMsg = (n1, n2) => got.Add("msg " + n1 + " " + n2);
			onStatus = n => got.Add("status " + n);
		}

		[Fact]
		public void DacEventsReachTheHandlersAddedOnTheEventInterfaces()
		{
			// Both providers share cp, which hands itself back for every interface, so all sinks
			// sit in one dictionary and Raise picks them out by interface.
			_INetISignalEvents_Event signal = new _INetISignalEvents_EventProvider(cp);
			_INetIStatusEvents_Event status = new _INetIStatusEvents_EventProvider(cp);
			signal.OnUpdateSignal += onUpdate;
			signal.OnAllocSignalReady += onAlloc;
			signal.OnProjectMsg += onMsg;
			status.OnUpdateStatus += onStatus;

			cp.Raise<_INetISignalEvents>(s => s.OnUpdateSignal(1));
			cp.Raise<_INetISignalEvents>(s => s.OnAllocSignalReady(2));
			cp.Raise<_INetISignalEvents>(s => s.OnProjectMsg(3, 4));
			cp.Raise<_INetIStatusEvents>(s => s.OnUpdateStatus(5));
			signal.OnUpdateSignal -= onUpdate;
			signal.OnAllocSignalReady -= onAlloc;
			signal.OnProjectMsg -= onMsg;
			status.OnUpdateStatus -= onStatus;

			Assert.Equal(new[] { "update 1", "alloc 2", "msg 3 4", "status 5" }, got);
			// The four adds took cookies 1 to 4, and removing in the same order unadvises them in
			// that order.
			Assert.Equal(new[] { 1, 2, 3, 4 }, cp.Unadvised);
		}

		[Fact]
		public void SinkHelpersCallOnlyTheirOwnDelegateAndDropACallWithoutOne()
		{
			_INetISignalEvents_SinkHelper signalSink = new _INetISignalEvents_SinkHelper();
			_INetIStatusEvents_SinkHelper statusSink = new _INetIStatusEvents_SinkHelper();
			// No delegate is set yet, so these four calls add nothing to got.
			signalSink.OnUpdateSignal(1);
			signalSink.OnAllocSignalReady(2);
			signalSink.OnProjectMsg(3, 4);
			statusSink.OnUpdateStatus(5);
			signalSink.m_OnUpdateSignalDelegate = onUpdate;
			signalSink.m_OnAllocSignalReadyDelegate = onAlloc;
			signalSink.m_OnProjectMsgDelegate = onMsg;
			statusSink.m_OnUpdateStatusDelegate = onStatus;

			signalSink.OnProjectMsg(3, 4);
			signalSink.OnUpdateSignal(1);
			statusSink.OnUpdateStatus(5);
			signalSink.OnAllocSignalReady(2);

			Assert.Equal(new[] { "msg 3 4", "update 1", "status 5", "alloc 2" }, got);
		}

		[Fact]
		public void EachHandlerHasItsOwnSinkAndRemovingItUnadvisesThatSinkOnly()
		{
			_INetIStatusEvents_EventProvider status = new _INetIStatusEvents_EventProvider(cp);
			status.add_OnUpdateStatus(n => got.Add("first " + n));
			status.add_OnUpdateStatus(onStatus);
			status.remove_OnUpdateStatus(onStatus);
			// Cookie 1 belongs to the first handler and cookie 2 to onStatus, so only cookie 1
			// stays advised and gets the event.
			cp.Raise<_INetIStatusEvents>(s => s.OnUpdateStatus(5));

			// One lookup serves both adds.
			Assert.Equal(new[] { typeof(_INetIStatusEvents).GUID }, cp.Finds);
			Assert.Equal(new[] { 2 }, cp.Unadvised);
			Assert.Equal(new[] { "first 5" }, got);
		}

		[Fact]
		public void RemovingTheLastHandlerOfAnyEventReleasesTheConnectionPointAndARemoveWithNoSinkDoesNothing()
		{
			_INetISignalEvents_EventProvider signal = new _INetISignalEvents_EventProvider(cp);
			_INetIStatusEvents_EventProvider status = new _INetIStatusEvents_EventProvider(cp);
			// Removing before any add finds nothing to unadvise and makes no lookup.
			signal.remove_OnProjectMsg(onMsg);
			status.remove_OnUpdateStatus(onStatus);
			signal.add_OnUpdateSignal(onUpdate);
			signal.add_OnAllocSignalReady(onAlloc);
			signal.remove_OnUpdateSignal(onUpdate);
			signal.add_OnUpdateSignal(onUpdate);
			// The alloc handler keeps the connection point while update is removed and added back,
			// so no second lookup happens.
			Assert.Single(cp.Finds);

			signal.remove_OnAllocSignalReady(onAlloc);
			signal.remove_OnUpdateSignal(onUpdate);
			signal.remove_OnUpdateSignal(onUpdate);
			signal.remove_OnAllocSignalReady(onAlloc);
			// After the last handler is gone, the two extra removes do nothing, and this add has
			// to look up the connection point again.
			signal.add_OnAllocSignalReady(onAlloc);

			Assert.Equal(new[] { typeof(_INetISignalEvents).GUID, typeof(_INetISignalEvents).GUID }, cp.Finds);
		}

		[Fact]
		public void DisposeUnadvisesEverySinkStillHeld()
		{
			_INetISignalEvents_EventProvider signal = new _INetISignalEvents_EventProvider(cp);
			_INetIStatusEvents_EventProvider status = new _INetIStatusEvents_EventProvider(cp);
			signal.add_OnProjectMsg(onMsg);
			signal.add_OnUpdateSignal(onUpdate);
			status.add_OnUpdateStatus(onStatus);

			signal.Dispose();
			status.Dispose();

			// The signal provider's two sinks were cookies 1 and 2 and the status provider's was
			// 3, and disposing in that order releases them in that order.
			Assert.Equal(new[] { 1, 2, 3 }, cp.Unadvised);
		}
	}
}
