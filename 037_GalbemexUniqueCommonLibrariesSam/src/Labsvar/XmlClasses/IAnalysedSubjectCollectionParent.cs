/*
 * Declares an internal parent exposing a settable AnalysedSubjectCollection alongside a get-only
 * non-generic enumerator property.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar.XmlClasses
{
    /// <summary>
    /// Summary description for IAnalysedSubjectCollectionParent.
    /// </summary>
    internal interface IAnalysedSubjectCollectionParent
    {
        AnalysedSubjectCollection AnalysedSubjectCollection { get; set; }
        IEnumerator  AnalysedSubjectEnumerator { get; }

    }
}
