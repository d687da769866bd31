/*
 * Declares an internal parent that keeps comments in a settable CommentCollection and exposes a
 * read-only CommentEnumerator.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar_v14.XmlClasses
{
    /// <summary>
    /// Summary description for ICommentCollectionParent.
    /// </summary>
    internal interface ICommentCollectionParent
    {
        CommentCollection CommentCollection { get;set; }
        IEnumerator CommentEnumerator { get; }

    }
}
