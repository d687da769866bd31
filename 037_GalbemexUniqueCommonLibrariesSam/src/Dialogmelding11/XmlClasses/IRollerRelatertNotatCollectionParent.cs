/*
 * Internal contract for version 1.1 XML classes owning a role-related note collection, which is
 * enumerated without generics.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding11.XmlClasses
{
	using System.Collections;
	
	interface IRollerRelatertNotatCollectionParent
	{
		RollerRelatertNotatCollection RollerRelatertNotatCollection { get; set; }
		IEnumerator RollerRelatertNotatEnumerator { get; }
	}
}
