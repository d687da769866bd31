/*
 * Empty marker attribute; with no AttributeUsage it may decorate any target.
 */
using System;

namespace OPUS.BusinessLogic.Attributes
{
	public class ControllerAttribute : System.Attribute
	{
		public ControllerAttribute() { }
	}
}
