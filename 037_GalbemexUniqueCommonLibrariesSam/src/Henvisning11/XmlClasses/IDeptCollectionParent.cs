/*
 * Exposes DeptCollection for get and set, and a DeptEnumerator that yields untyped entries.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11.XmlClasses
{
	internal interface IDeptCollectionParent
	{
		IEnumerator DeptEnumerator{get;}
		DeptCollection DeptCollection
		{
			get;set;
		}

	}
}
