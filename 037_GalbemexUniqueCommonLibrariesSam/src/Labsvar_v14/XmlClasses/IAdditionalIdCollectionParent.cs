/*
 * Declares an internal parent with a settable AdditionalIdCollection and a separate get-only
 * IEnumerator property for its additional ids.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar_v14.XmlClasses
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
