/*
 * Empty marker attribute with no members; it can tag any target.
 */
using System;

namespace OPUS.BusinessLogic.Attributes
{
	public class CoordinatorAttribute : System.Attribute
	{
		public CoordinatorAttribute() {}
	}
}
