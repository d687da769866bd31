/*
 * Internal contract for XML classes that own a person ident collection and enumerate it without
 * generics.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Dialogmelding.XmlClasses
{
	using System.Collections;
	
	interface IPersonIdentCollectionParent
	{
		IdentCollection PersonIdentCollection { get; set; }
		IEnumerator PersonIdentEnumerator { get; }
	}
}
