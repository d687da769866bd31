/*
 * Holds a clinician of one clinic and database together with the clinician's limits on concurrent
 * web bookings. Clinic.AddClinicians fills ClinicID and RallavikDatabaseID. Name joins first and
 * last name and trims the result, so a missing part leaves no stray space: a null FirstName with
 * LastName "Berg" gives "Berg".
 */
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// A clinician (employee) working at a clinic of an on-premise database, with the web-booking
    /// limits of the clinician's appointment book.
    /// </summary>
    [DataContract]
    public class Clinician
    {
        public Clinician()
        {
        }

        public Clinician(int id, string title, string firstName, string lastName)
        {
            ID = id;
            Title = title;
            FirstName = firstName;
            LastName = lastName;
        }

        [DataMember(Order = 0)] public int ID { get; set; }
        [DataMember(Order = 1)] public string Title { get; set; }
        [DataMember(Order = 2)] public string FirstName { get; set; }
        [DataMember(Order = 3)] public string LastName { get; set; }
        [DataMember(Order = 4)] public int ClinicID { get; set; }
        [DataMember(Order = 5)] public Guid RallavikDatabaseID { get; set; }
        [DataMember(Order = 6)] public string ExternalID { get; set; }
        [DataMember(Order = 7)] public int Order { get; set; }
        /// <summary>
        /// Both limits default to 1, which allows one booking at a time per resource and per time
        /// period unless they are set otherwise.
        /// </summary>
        [DataMember(Order = 8)] public int MaxConcurrentWebBookingsPerResource { get; set; } = 1;
        [DataMember(Order = 9)] public int MaxConcurrentWebBookingsPerTimePeriod { get; set; } = 1;
        /// <summary>
        /// Active defaults to true but stays nullable, so null is a separate state that callers
        /// must handle.
        /// </summary>
        [DataMember(Order = 10)] public bool? Active { get; set; } = true;

        /// <summary>First and last name.</summary>
        public string Name => $"{FirstName} {LastName}".Trim();

        public override string ToString() => $"Clinician: [{ID}] {Name} Clinic: [{ClinicID}] DBID: [{RallavikDatabaseID}]";
    }
}
