/*
 * Declares an internal parent keeping additional ids in a settable AdditionalIdCollection, with a
 * separate read-only non-generic IEnumerator.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses
{
    /// <summary>
    /// Summary description for IAdditionalIdCollectionParent.
    /// </summary>
    internal interface IAdditionalIdCollectionParent
    {
        AdditionalIdCollection AdditionalIdCollection { get; set; }
        IEnumerator  AdditionalIdEnumerator { get; }
    }
}
