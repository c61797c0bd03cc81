/*
 * Controller contract exposing its project, key, software type and version, valid project types,
 * and a PostMessageHandle message event.
 */
#region Using directives


#endregion

namespace RemotingServer.Interface
{
	public interface IControllerObject
	{
		IControllerProject IProject { get; }

		string Key { get; }

		string SoftwareType { get; set; }

		int SoftwareVersion { get; set; }

		event PostMessageHandle MessageEvent;

		int[] AllValidProjectTypes { get; set; }
	}
}
