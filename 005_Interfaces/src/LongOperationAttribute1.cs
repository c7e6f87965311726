/*
 * Attribute carrying a text description of an operation, settable again after construction.
 */
using System;

namespace Interfaces
{
	public class LongOperationAttribute1 : Attribute
	{
		public string OperationDescription { get; set; }

		public LongOperationAttribute1(string operationDescription)
		{
			OperationDescription = operationDescription;
		}
	}
}
