/*
 * Marks types as Vista-only; static helpers check an object's runtime type for the mark against
 * the shared IsOnVista flag.
 */
using System;
using System.Reflection;

namespace Interfaces
{
	public class VistaOnlyAttribute : Attribute
	{
		/// <summary>
		/// Shared by every check and false until assigned.
		/// </summary>
		public static Boolean IsOnVista;
		public Boolean VistaOnly;

		public VistaOnlyAttribute(Boolean vistaOnly)
		{
			VistaOnly = vistaOnly;
		}

		public VistaOnlyAttribute ()
		{
			VistaOnly = true;
		}

		public static Boolean IsDisabled(Object obj, Boolean onXP)
		{
			Type type = obj.GetType ();
			var markedVistaOnly = Attribute.GetCustomAttribute (type, typeof (VistaOnlyAttribute)) != null;
			// Only the mark's presence counts, not its VistaOnly value; onXP true ignores
			// IsOnVista.
			return onXP ? markedVistaOnly : markedVistaOnly && !IsOnVista;
		}

		public static Boolean IsVistaOnly(Object obj)
		{
			if (IsOnVista) {
				return false;
			}
			Type type = obj.GetType ();
			return Attribute.GetCustomAttribute (type, typeof (VistaOnlyAttribute)) != null;
		}
	}
}
