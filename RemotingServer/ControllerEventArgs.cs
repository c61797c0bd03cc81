/*
 * Carries a main ID, a sub ID and a tick count as the data of a PostMessageHandle event;
 * Serializable, so instances can be serialized across remoting calls.
 */
using System;

#region Using directives

#endregion

namespace RemotingServer
{
	[Serializable]
	public class ControllerEventArgs : EventArgs
	{
		private	int mainID;
		private int subID;
		private long lTimeTicks;

		//建構子
		public ControllerEventArgs()
		{
		}

		public int MainID {
			get {
				return mainID;
			}
			set {
				mainID = value;
			}
		}

		public int SubID {
			get {
				return subID;
			}
			set {
				subID = value;
			}
		}

		public long TimeTicks {
			get {
				return lTimeTicks;
			}
			set {
				lTimeTicks = value;
			}
		}
	}
}
