namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Labsvar_v14.XmlClasses
{
    /// <summary>
    /// Summary description for IPatientParent.
    /// </summary>

    internal interface IPatientParent 
    {
        /// <summary>
        /// Gives access to the patient.
        /// </summary>
        Patient patient { get; set; }
    }	
}
