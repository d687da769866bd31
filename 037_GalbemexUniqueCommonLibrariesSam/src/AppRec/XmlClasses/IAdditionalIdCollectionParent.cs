/*
 * Internal contract for XML classes that own an AdditionalIdCollection and enumerate it without
 * generics.
 */
namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.AppRec.XmlClasses
{
	using System.Collections;
	
	interface IAdditionalIdCollectionParent
	{
		AdditionalIdCollection AdditionalIdCollection { get; set; }
		IEnumerator AdditionalIdEnumerator { get; }
	}
}
