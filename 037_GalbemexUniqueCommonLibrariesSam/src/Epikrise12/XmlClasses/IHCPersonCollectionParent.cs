/*
 * Contract for holding an HCPersonCollection, read or replaced via the property, walked via
 * HCPersonEnumerator.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise12.XmlClasses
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
