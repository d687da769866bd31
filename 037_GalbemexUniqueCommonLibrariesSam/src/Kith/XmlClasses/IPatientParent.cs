namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses
{
    /// <summary>
    /// Summary description for IPatientParent.
    /// </summary>
    public interface IPatientParent
    {
        IPerson Patient { get; set; }

        /// <summary>
        /// The patient is an IPerson, so it has the same fields as any person.
        /// </summary>
        IPerson  CreatePatient();
    }
}
