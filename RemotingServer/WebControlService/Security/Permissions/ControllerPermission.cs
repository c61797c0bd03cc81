/*
 * Serializable permission object recording only whether it was built with
 * PermissionState.Unrestricted, which IsUnrestricted then reports.
 */
using System;
using System.Security;
using System.Security.Permissions;

using WebControlService.Security.Permissions;

namespace WebControlService.Security.Permissions
{
	[Serializable]
	public sealed class ControllerPermission
	{

		bool unrestricted;

		/// <summary>
		/// Any other state, such as PermissionState.None, leaves the permission restricted.
		/// </summary>
		public ControllerPermission(PermissionState state) {
			if (state == PermissionState.Unrestricted) {
				unrestricted = true;
			}
			else {
				unrestricted = false;
			}
		}

		public bool IsUnrestricted() {
            return unrestricted;
        }

		public void AddUserList(ControllerPermissionAccess access, string username) {

		}
	}
}
