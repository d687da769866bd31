/*
 * Requires a settable HCPersonCollection and a read-only enumerator over it; each item must be
 * cast.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses
{
	internal interface IHCPersonCollectionParent
	{
		IEnumerator HCPersonEnumerator{get;}
		HCPersonCollection HCPersonCollection
		{
			get;set;
		}
	}
}
