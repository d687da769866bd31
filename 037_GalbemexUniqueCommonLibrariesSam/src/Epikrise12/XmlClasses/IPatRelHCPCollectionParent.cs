/*
 * Contract for a type owning a PatRelHCPCollection, with a get-only enumerator yielding
 * object-typed entries.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise12.XmlClasses
{
	internal interface IPatRelHCPCollectionParent
	{
		IEnumerator PatRelHCPEnumerator{get;}
		PatRelHCPCollection PatRelHCPCollection
		{
			get;set;
		}
	}
}
