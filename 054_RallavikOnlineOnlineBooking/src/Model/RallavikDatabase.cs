using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// An on-premise clinic database as synchronized to Rallavik Online: its identity, version and
    /// culture, the account it belongs to, and its clinics (with their clinicians) and treatments.
    /// </summary>
    [DataContract]
    public class RallavikDatabase
    {
        public RallavikDatabase()
        {
        }

        public RallavikDatabase(Guid rallavikDatabaseID)
        {
            RallavikDatabaseID = rallavikDatabaseID;
        }

        [DataMember(Order = 0)] public Guid RallavikDatabaseID { get; set; }
        [DataMember(Order = 1)] public string Name { get; set; }
        [DataMember(Order = 2)] public string Version { get; set; }
        [DataMember(Order = 3)] public string Culture { get; set; }
        [DataMember(Order = 4)] public Guid AccountID { get; set; }
        [DataMember(Order = 5)] public bool RegisteredOnline { get; set; }
        [DataMember(Order = 6)] public DateTime? StatusUpdated { get; set; }
        [DataMember(Order = 7)] public List<Clinic> Clinics { get; set; } = new List<Clinic>();
        [DataMember(Order = 8)] public List<Treatment> Treatments { get; set; } = new List<Treatment>();
        [DataMember(Order = 9)] public bool Active { get; set; }

        /// <summary>
        /// Adds the clinics and marks them, and their clinicians, as belonging to this database.
        /// </summary>
        public void AddClinics(IEnumerable<Clinic> clinics)
        {
            foreach (var clinic in clinics)
            {
                clinic.RallavikDatabaseID = RallavikDatabaseID;
                foreach (var clinician in clinic.Clinicians)
                {
                    clinician.RallavikDatabaseID = RallavikDatabaseID;
                }
                Clinics.Add(clinic);
            }
        }

        public void AddTreatments(IEnumerable<Treatment> treatments)
        {
            foreach (var treatment in treatments)
            {
                treatment.RallavikDatabaseID = RallavikDatabaseID;
                Treatments.Add(treatment);
            }
        }

        public override string ToString() => $"Database: [{RallavikDatabaseID}] {Name} {Version} {Culture}";
    }
}
