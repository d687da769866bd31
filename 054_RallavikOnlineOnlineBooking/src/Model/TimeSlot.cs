using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// A free time of one clinician at one clinic, for one treatment, on one resource, in one
    /// on-premise database; the unit that is synchronized to Rallavik Online and booked.
    /// </summary>
    [DataContract]
    public class TimeSlot : ICloneable<TimeSlot>, IEquatable<TimeSlot>
    {
        public TimeSlot()
        {
        }

        public TimeSlot(DateTime start, DateTime end)
        {
            Start = start;
            End = end;
        }

        [DataMember(Order = 0)]
        public int ID { get; set; }

        [DataMember(Order = 1)]
        public DateTime Start { get; set; }

        [DataMember(Order = 2)]
        public DateTime End { get; set; }

        [DataMember(Order = 3)]
        public int ClinicID { get; set; }

        [DataMember(Order = 4)]
        public int ClinicianID { get; set; }

        [DataMember(Order = 5)]
        public int TreatmentID { get; set; }

        [DataMember(Order = 6)]
        public int ResourceId { get; set; }

        [DataMember(Order = 7)]
        public Guid RallavikDatabaseID { get; set; }

        [DataMember(Order = 8)]
        public int AvailableTimeslotBatchId { get; set; }

        [DataMember(Order = 9)]
        public bool AllowAllReschedule { get; set; }

        [DataMember(Order = 10)]
        public byte[] RowVersion { get; set; }

        [DataMember(Order = 11)]
        public Treatment Treatment { get; set; }

        public TimeSpan Duration => End - Start;

        public TimeSlot Clone() => (TimeSlot)MemberwiseClone();

        /// <summary>
        /// Two slots are the same free time when they cover the same period for the same clinic,
        /// clinician, treatment and resource of the same database.
        /// </summary>
        public bool Equals(TimeSlot other) =>
            other != null && Start == other.Start && End == other.End && ClinicID == other.ClinicID && ClinicianID == other.ClinicianID
            && TreatmentID == other.TreatmentID && ResourceId == other.ResourceId && RallavikDatabaseID == other.RallavikDatabaseID
            && AllowAllReschedule == other.AllowAllReschedule;

        public override bool Equals(object obj) => Equals(obj as TimeSlot);

        public override int GetHashCode() =>
            Start.GetHashCode() ^ (End.GetHashCode() * 7) ^ (ClinicID * 31) ^ (ClinicianID * 131) ^ (TreatmentID * 1031) ^ (ResourceId * 8191) ^ RallavikDatabaseID.GetHashCode();

        public override string ToString() =>
            $"Start: [{Start}] End: [{End}] Clinic: [{ClinicID}] Clinician: [{ClinicianID}] Treatment: [{TreatmentID}] Resource: [{ResourceId}] DBID: [{RallavikDatabaseID}]";
    }
}
