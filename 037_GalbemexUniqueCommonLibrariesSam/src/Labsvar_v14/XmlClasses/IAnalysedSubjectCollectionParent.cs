/*
 * Declares an internal parent holding analysed subjects in a settable AnalysedSubjectCollection,
 * read through a get-only non-generic enumerator.
 */
using System.Collections;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar_v14.XmlClasses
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
