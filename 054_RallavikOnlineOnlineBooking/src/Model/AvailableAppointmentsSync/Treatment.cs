using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.AvailableAppointmentsSync
{
    /// <summary>
    /// A treatment (booking model) that can be booked in an available timeslot batch, and whether
    /// every booking may be rescheduled into it.
    /// </summary>
    [DataContract]
    public sealed class Treatment : IEquatable<Treatment>
    {
        public Treatment()
        {
        }

        public Treatment(int treatmentId, bool allowAllReschedule)
        {
            TreatmentId = treatmentId;
            AllowAllReschedule = allowAllReschedule;
        }

        [DataMember(Order = 1)]
        public int TreatmentId { get; set; }

        [DataMember(Order = 2)]
        public bool AllowAllReschedule { get; set; }

        public bool Equals(Treatment other) => other != null && TreatmentId == other.TreatmentId && AllowAllReschedule == other.AllowAllReschedule;

        public override bool Equals(object obj) => Equals(obj as Treatment);

        public override int GetHashCode() => TreatmentId * 2 + (AllowAllReschedule ? 1 : 0);

        public override string ToString() => TreatmentId + (AllowAllReschedule ? " (all reschedule)" : string.Empty);
    }
}
