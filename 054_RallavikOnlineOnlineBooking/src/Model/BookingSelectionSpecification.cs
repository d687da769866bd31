using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// Selects free times: one clinic and clinician of one database, optionally one treatment.
    /// </summary>
    [DataContract]
    public class BookingSelectionSpecification
    {
        [DataMember(Order = 1)] public Guid RallavikDatabaseID { get; set; }
        [DataMember(Order = 2)] public int? ClinicID { get; set; }
        [DataMember(Order = 3)] public int? ClinicianID { get; set; }
        [DataMember(Order = 4)] public int? TreatmentID { get; set; }
    }
}
