/*
 * Implementers hold a settable AdditionalIdCollection and offer a get-only, non-generic
 * AdditionalIdEnumerator over it.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses
{
	internal interface IAdditionalIdCollectionParent
	{
		AdditionalIdCollection AdditionalIdCollection
		{
			get;set;
		}
		IEnumerator AdditionalIdEnumerator{get;}
	}
}
