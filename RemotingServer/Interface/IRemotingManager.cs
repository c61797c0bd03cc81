/*
 * Resolves the controller object that belongs to a given session key.
 */
#region Using directives


using WebControlService.Security.Permissions;
using WebControlService.Security;

#endregion

namespace RemotingServer.Interface
{
	public interface IRemotingManager
	{
		IControllerObject GetControllerObject(string SessionKey);
	}
}
