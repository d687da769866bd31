/*
 * Declares an internal parent holding a settable HCPersonCollection and a get-only IEnumerator
 * called HCPersonEnumerator.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses
{
    /// <summary>
    /// Summary description for IHCPersonCollectionParent.
    /// </summary>
    internal interface IHCPersonCollectionParent
    {
        IEnumerator HCPersonEnumerator { get; }
        HCPersonCollection HCPersonCollection { get; set; }
    }
}
