/*
 * Flags enum; FullControll (6) includes the Read bit (2).
 */
using System;

namespace WebControlService.Security.Permissions
{

	[Flags]
	[Serializable]
	public enum ControllerPermissionAccess { None = 0, Read = 2, FullControll = 6 };
}
