/*
 * Lets a type expose its CommentCollection as settable and walk it through a non-generic
 * CommentEnum.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise12.XmlClasses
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
