/*
 * Holds a patient of an on-premise database as a data contract keyed by Id through IEntity<int>.
 * Contact fields, optional links to a responsible clinic and clinician, and guardians travel
 * together, serialized in Order 0 to 20.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// A patient of an on-premise database as the online booking sees it.
    /// </summary>
    [DataContract]
    public class Patient : IEntity<int>
    {
        /// <summary>
        /// Id is the only key; Patient does not override Equals, so two instances compare by
        /// reference unless callers compare Id.
        /// </summary>
        [DataMember(Order = 0)] public int Id { get; set; }
        /// <summary>
        /// May be null; when set, its ToString gives the stored yyyyMMdd form followed by the extra
        /// digits.
        /// </summary>
        [DataMember(Order = 1)] public PersonalIdentification PersonalNumber { get; set; }
        [DataMember(Order = 2)] public string FirstName { get; set; }
        [DataMember(Order = 3)] public string LastName { get; set; }
        [DataMember(Order = 4)] public string Adress1 { get; set; }
        [DataMember(Order = 5)] public string Adress2 { get; set; }
        [DataMember(Order = 6)] public string PostalCode { get; set; }
        [DataMember(Order = 7)] public string City { get; set; }
        [DataMember(Order = 8)] public string Email { get; set; }
        [DataMember(Order = 9)] public string MobilePhoneNumber { get; set; }
        [DataMember(Order = 10)] public string HomePhoneNumber { get; set; }
        [DataMember(Order = 11)] public string WorkPhoneNumber { get; set; }
        /// <summary>
        /// Nullable, so "no answer" is kept apart from yes and no.
        /// </summary>
        [DataMember(Order = 12)] public bool? ConsentToMarketing { get; set; }
        [DataMember(Order = 13)] public int? CustomerNumber { get; set; }
        [DataMember(Order = 14)] public string MunicipalityCode { get; set; }
        [DataMember(Order = 15)] public int? ResponsibleClinicId { get; set; }
        [DataMember(Order = 16)] public int? ResponsibleClinicianId { get; set; }
        [DataMember(Order = 17)] public bool SMS { get; set; }
        [DataMember(Order = 18)] public DateTime? UpdatedOn { get; set; }
        /// <summary>
        /// Starts as an empty list, but as an IEnumerable it can be set to any sequence, including
        /// null.
        /// </summary>
        [DataMember(Order = 19)] public IEnumerable<PatientGuardian> Guardians { get; set; } = new List<PatientGuardian>();
        /// <summary>The guardian's personal number as written in the form (Finland, Iceland).</summary>
        [DataMember(Order = 20)] public string GuardianPersonalNumber { get; set; }
    }
}
