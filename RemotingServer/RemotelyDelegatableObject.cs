/*
 * Abstract MarshalByRefObject whose public SubmissionCallback matches the PostMessageHandle
 * signature and forwards each call to a subclass's InternalSubmissionCallback, so a proxied
 * instance can serve as a remote event target.
 */
#region Using directives

using System;
using System.Runtime.Remoting;
using System.Xml.Serialization;

using RemotingServer.Interface;
using WebControlService.Security;

#endregion

namespace RemotingServer
{
	public abstract class RemotelyDelegatableObject : MarshalByRefObject
	{
		protected RemotelyDelegatableObject() {}

		public void SubmissionCallback(Object sender, ControllerEventArgs submitArgs)
		{
			InternalSubmissionCallback(sender, submitArgs);   
		}

		protected abstract void InternalSubmissionCallback(Object sender, ControllerEventArgs submitArgs);
	}
}
