/*
 * Declares SecurityDescription, an empty class deriving explicitly from Object.
 */
using System;

namespace WebControlService.Security
{
	public class SecurityDescription : Object
	{

	}

}
