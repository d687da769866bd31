/*
 * Internal contract for XML classes that hold one Address from the Felleskomponent1 classes, which
 * can be read or replaced.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.XmlClasses
{
	using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Felleskomponent1.XmlClasses;
	
	interface IAddressTarget
	{
		Address Address { get; set; }
	}
}
