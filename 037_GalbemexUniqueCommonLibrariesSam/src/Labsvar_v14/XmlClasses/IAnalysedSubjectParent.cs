namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar_v14.XmlClasses
{
    /// <summary>
    /// Summary description for IAnalysedSubjectParent.
    /// </summary>

    internal interface IAnalysedSubjectParent 
    {
        /// <summary>
        /// The member name is lower-case.
        /// </summary>
        AnalysedSubject analysedSubject { get; set; }
    }	
}
