// For its implementer PatientSimple: the light patient view with the guardians (PatientHandler.DataSimple).
using System;

namespace OPUS.Data.Main
{
    /// <summary>
    /// Extends ICustomerSimple, so a patient view exposes every customer member plus matching
    /// contact, name, personal-number, address and actor-ID fields for two guardians, Guardian1 and
    /// Guardian2.
    /// </summary>
    public interface IPatientSimple : ICustomerSimple
    {
        string Guardian1Email { get; }
        string Guardian1PhoneHome { get; }
        string Guardian1PhoneWork { get; }
        string Guardian1PhoneMobile { get; }
        string Guardian2Email { get; }
        string Guardian2PhoneHome { get; }
        string Guardian2PhoneWork { get; }
        string Guardian2PhoneMobile { get; }
        string Guardian1DisplayedName { get; }
        string Guardian1FirstName { get; }
        string Guardian1LastName { get; }
        string Guardian1DisplayedPersonalNo { get; }
        /// <summary>
        /// Unlike the guardian birth dates, these IDs are not nullable, so every implementer must
        /// return some int for each guardian.
        /// </summary>
        int Guardian1ActorID { get; }
        int Guardian2ActorID { get; }
        string Guardian2DisplayedName { get; }
        string Guardian2FirstName { get; }
        string Guardian2LastName { get; }
        string Guardian2DisplayedPersonalNo { get; }
        string Guardian1Address1 { get; }
        string Guardian1Address2 { get; }
        string Guardian2Address1 { get; }
        string Guardian2Address2 { get; }
        string Guardian1PostalCode { get; }
        string Guardian1City { get; }
        string Guardian2PostalCode { get; }
        string Guardian2City { get; }
        /// <summary>
        /// Nullable, unlike ICustomerSimple.BirthDate, so a guardian's birth date can be absent.
        /// Check HasValue before reading Value, which throws InvalidOperationException when the
        /// value is empty.
        /// </summary>
        DateTime? Guardian1BirthDate { get; }
        DateTime? Guardian2BirthDate { get; }
        string Guardian1PersonalNo { get; }
        string Guardian2PersonalNo { get; }
    }
}
