/*
 * Names the two application kinds, with fixed values 0 and 1.
 */
namespace WelvoDex
{
	public enum APP_TYPE
	{
		APP_RTPRO = 0,
		APP_VCS = 1,
	}
}
