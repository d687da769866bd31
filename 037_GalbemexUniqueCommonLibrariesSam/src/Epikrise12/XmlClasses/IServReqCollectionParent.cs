/*
 * Contract for exposing a settable ServReqCollection and a non-generic ServReqEnumerator over its
 * entries.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise12.XmlClasses
{
	internal interface IServReqCollectionParent
	{
		IEnumerator ServReqEnumerator{get;}
		ServReqCollection ServReqCollection
		{
			get;set;
		}
	}
}
