/*
 * Internal contract for version 1.1 XML classes holding one settable Person.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses
{
	interface IPersonTarget
	{
		Person Person { get; set; }
	}
}
