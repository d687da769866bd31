/*
 * Requires a settable RelServProviderCollection plus a read-only enumerator, whose entries come
 * out as object and must be cast.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise12.XmlClasses
{
	internal interface IRelServProviderCollectionParent
	{
		IEnumerator RelServProviderEnumerator{get;}
		RelServProviderCollection RelServProviderCollection
		{
			get;set;
		}
	}
}
