/*
 * Exposes a settable CommentCollection and a non-generic CommentEnum for walking its entries.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning.XmlClasses
{
	internal interface ICommentCollectionParent
	{
		IEnumerator CommentEnum{get;}
		CommentCollection CommentCollection
		{
			get;set;
		}
	}
}
