/*
 * Declares an internal parent storing result items in a settable ResultItemCollection, with a
 * separate read-only enumerator.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar_v14.XmlClasses
{
    /// <summary>
    /// Summary description for IResultItemCollectionParent.
    /// </summary>
    internal interface IResultItemCollectionParent
    {
        ResultItemCollection ResultItemCollection { get; set; }
        IEnumerator ResultItemEnumerator { get; }
    }
}
