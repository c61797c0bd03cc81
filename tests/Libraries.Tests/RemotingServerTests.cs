/*
 * Tests pieces of the remoting library. A post through the SubmissionCallback delegate must reach
 * a client override with the same sender and arguments, ControllerEventArgs must survive a binary
 * serialization round trip, and ControllerPermission must answer IsUnrestricted by its state.
 */
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.Permissions;
using RemotingServer;
using WebControlService.Security.Permissions;
using Xunit;

namespace Libraries.Tests
{
	public class RemotingServerTests
	{
		private class Callback : RemotelyDelegatableObject
		{
			internal object sender;
			internal ControllerEventArgs args;

			/// <summary>
			/// Keeps both arguments so the test can check they are the very instances that were
			/// posted.
			/// </summary>
			protected override void InternalSubmissionCallback(object sender, ControllerEventArgs submitArgs)
			{
				this.sender = sender;
				args = submitArgs;
			}
		}

		[Fact]
		public void AServerMessageReachesTheClientsCallbackOverride()
		{
			Callback callback = new Callback();
			PostMessageHandle post = callback.SubmissionCallback;
			object server = new object();
			ControllerEventArgs e = new ControllerEventArgs { MainID = (int)MESSAGEID.COMMAND, SubID = 7 };

			post(server, e);

			Assert.Same(server, callback.sender);
			Assert.Same(e, callback.args);
		}

		[Fact]
		public void ControllerEventArgsKeepTheirValuesThroughSerialization()
		{
			BinaryFormatter formatter = new BinaryFormatter();
			MemoryStream stream = new MemoryStream();
			formatter.Serialize(stream, new ControllerEventArgs { MainID = 101, SubID = 7, TimeTicks = 1234567890123L });
			// Serialize leaves the stream at its end, so rewinding lets Deserialize read from the
			// start.
			stream.Position = 0;

			ControllerEventArgs e = (ControllerEventArgs)formatter.Deserialize(stream);

			// Widening all three values to long compares them in one assertion.
			Assert.Equal(new long[] { 101, 7, 1234567890123L }, new long[] { e.MainID, e.SubID, e.TimeTicks });
		}

		[Fact]
		public void ControllerPermissionIsUnrestrictedOnlyForTheUnrestrictedState()
		{
			Assert.True(new ControllerPermission(PermissionState.Unrestricted).IsUnrestricted());
			Assert.False(new ControllerPermission(PermissionState.None).IsUnrestricted());
		}
	}
}
