/*
 * Links a clinician and a treatment within one Rallavik database, along with the clinic, the next
 * free timeslot and a row version, serialized as a data contract. Identity is the triple of
 * clinician, treatment and database ID, because Equals and GetHashCode use only those. Two entries
 * for the same triple at different clinics, or with different timeslots, therefore count as the
 * same. Clone gives a shallow copy.
 */
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class ClinicianTreatment : ICloneable<ClinicianTreatment>
    {
        [DataMember(Order = 0)]
        public int ID { get; set; }

        [DataMember(Order = 1)]
        public int ClinicianID { get; set; }

        [DataMember(Order = 2)]
        public int ClinicID { get; set; }

        [DataMember(Order = 3)]
        public int TreatmentID { get; set; }

        /// <summary>
        /// Order 7 puts TreatmentName last in the serialized form, even though it is declared here.
        /// </summary>
        [DataMember(Order = 7)]
        public string TreatmentName { get; set; }

        [DataMember(Order = 4)]
        public Guid RallavikDatabaseID { get; set; }

        [DataMember(Order = 5)]
        public DateTime NextAvailableTimeslot { get; set; }

        [DataMember(Order = 6)]
        public byte[] RowVersion { get; set; }

        /// <summary>
        /// TreatmentName is copied along with the other values. RowVersion is the same array
        /// reference, not a copy.
        /// </summary>
        public ClinicianTreatment Clone()
        {
            return new ClinicianTreatment
            {
                ID = ID,
                ClinicID = ClinicID,
                ClinicianID = ClinicianID,
                TreatmentID = TreatmentID,
                TreatmentName = TreatmentName,
                RallavikDatabaseID = RallavikDatabaseID,
                NextAvailableTimeslot = NextAvailableTimeslot,
                RowVersion = RowVersion
            };

        }
        #region Overrides
        /// <summary>
        /// Not used by GetHashCode. It includes
        /// ClinicID, which Equals ignores.
        /// </summary>
        public override string ToString()
        {
            return $"Clinician: [{ClinicianID}] Clinic: [{ClinicID}] Treatment: [{TreatmentID}] DBID: [{RallavikDatabaseID}]";
        }
        public override bool Equals(object obj)
        {
            // The exact-type check means a derived-type instance never equals a base instance, and
            // it keeps the cast on the next line from failing.
            if (obj == null || GetType() != obj.GetType())
                return false;
            return Equals((ClinicianTreatment)obj);
        }
        /// <summary>
        /// Compares ClinicianID, TreatmentID and RallavikDatabaseID only; ID, RowVersion and
        /// NextAvailableTimeslot do not affect the result.
        /// </summary>
        public bool Equals(ClinicianTreatment pClinicianTreatment)
        {
            if (!pClinicianTreatment.ClinicianID.Equals(ClinicianID))
                return false;
            if (!pClinicianTreatment.TreatmentID.Equals(TreatmentID))
                return false;
            if (!pClinicianTreatment.RallavikDatabaseID.Equals(RallavikDatabaseID))
                return false;

            return true;
        }

        /// <summary>
        /// Uses the same fields as Equals, so equal objects hash the same regardless of ClinicID.
        /// </summary>
        public override int GetHashCode()
        {
            unchecked
            {
                // Unchecked arithmetic lets the multiplications wrap instead of throwing. Example:
                // ClinicianID 3 and TreatmentID 5 give 17 * 31 + 3 = 530, then 530 * 31 + 5 =
                // 16435, before the Guid hash is added.
                int hash = 17;
                hash = hash * 31 + ClinicianID.GetHashCode();
                hash = hash * 31 + TreatmentID.GetHashCode();
                hash = hash * 31 + RallavikDatabaseID.GetHashCode();
                return hash;
            }
        }
        #endregion
    }
}
