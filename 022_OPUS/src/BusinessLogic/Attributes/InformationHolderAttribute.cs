/*
 * Empty marker attribute; it carries no data and limits no targets.
 */
using System;

namespace OPUS.BusinessLogic.Attributes
{
	public class InformationHolderAttribute : System.Attribute
	{
		public InformationHolderAttribute() {}
	}
}
