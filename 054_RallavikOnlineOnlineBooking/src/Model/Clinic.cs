/*
 * Holds one clinic of an on-premise database as a data contract, with its contact and SMS
 * settings, its clinicians and its API permissions. AddClinicians is how clinicians join the
 * clinic: it stamps each one with this clinic's ID and RallavikDatabaseID. Set those two
 * properties before calling it. The clinicians and permissions lists start empty, and members
 * serialize in Order 0 to 20.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// A clinic (business) of an on-premise database with its contact data, SMS settings, clinicians
    /// and API permissions, as synchronized to Rallavik Online.
    /// </summary>
    [DataContract]
    public class Clinic
    {
        public Clinic()
        {
        }

        public Clinic(int id, string name)
        {
            ID = id;
            Name = name;
        }

        [DataMember(Order = 0)] public int ID { get; set; }
        [DataMember(Order = 1)] public string Name { get; set; }
        [DataMember(Order = 2)] public Guid RallavikDatabaseID { get; set; }
        [DataMember(Order = 3)] public string Address1 { get; set; }
        [DataMember(Order = 4)] public string Address2 { get; set; }
        [DataMember(Order = 5)] public string Postalcode { get; set; }
        [DataMember(Order = 6)] public string City { get; set; }
        [DataMember(Order = 7)] public string Home { get; set; }
        [DataMember(Order = 8)] public string Work { get; set; }
        [DataMember(Order = 9)] public string Fax { get; set; }
        [DataMember(Order = 10)] public string Mobile { get; set; }
        [DataMember(Order = 11)] public string Email { get; set; }
        [DataMember(Order = 12)] public string ExternalID { get; set; }
        [DataMember(Order = 13)] public int Order { get; set; }
        [DataMember(Order = 14)] public string SMSSenderID { get; set; }
        [DataMember(Order = 15)] public short SMSSupplierId { get; set; }
        [DataMember(Order = 16)] public string LinkMobilityUserName { get; set; }
        [DataMember(Order = 17)] public string LinkMobilityPassword { get; set; }
        [DataMember(Order = 18)] public int? LinkMobilityServiceId { get; set; }
        /// <summary>
        /// Starts as an empty list so AddClinicians can add at once; if the list is replaced with
        /// null, Add in AddClinicians throws.
        /// </summary>
        [DataMember(Order = 19)] public List<Clinician> Clinicians { get; set; } = new List<Clinician>();
        [DataMember(Order = 20)] public List<ClinicApiPermission> ClinicApiPermissions { get; set; } = new List<ClinicApiPermission>();

        /// <summary>
        /// Adds the clinicians to this clinic and marks them as working here.
        /// </summary>
        public void AddClinicians(IEnumerable<Clinician> clinicians)
        {
            foreach (var clinician in clinicians)
            {
                // ID and RallavikDatabaseID are copied at call time, so changing them on the
                // clinic later does not update clinicians already added.
                clinician.ClinicID = ID;
                clinician.RallavikDatabaseID = RallavikDatabaseID;
                // Nothing checks for duplicates, so adding the same clinician twice lists it
                // twice.
                Clinicians.Add(clinician);
            }
        }

        public override string ToString() => $"Clinic: [{ID}] {Name} DBID: [{RallavikDatabaseID}]";
    }
}
