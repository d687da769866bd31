/*
 * Declares an internal parent that exposes result items as a settable ResultItemCollection and
 * through a read-only IEnumerator.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses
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
