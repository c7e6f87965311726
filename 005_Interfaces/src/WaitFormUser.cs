/*
 * Attribute holding an optional message, stored in a private property.
 */
using System;

namespace Interfaces
{
	public class WaitFormUser : Attribute
	{
		private string Message { get; set; }

		public WaitFormUser()
		{
		}

		public WaitFormUser(string message)
		{
			Message = message;
		}
	}
}
