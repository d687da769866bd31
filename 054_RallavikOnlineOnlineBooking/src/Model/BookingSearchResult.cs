/*
 * One booked time slot returned by a search, with clinician and patient details and two journal
 * flags from which a status is derived.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class BookingSearchResult : IEntity<int>
    {
        [DataMember(Order = 1)]
        public int Id { get; set; }

        [DataMember(Order = 2)]
        public TimeSlot TimeSlot { get; set; }

        [DataMember(Order = 3)]
        public string ClinicianName { get; set; }

        [DataMember(Order = 4)]
        public string ClinicianEmail { get; set; }

        [DataMember(Order = 5)]
        public int PatientId { get; set; }

        [DataMember(Order = 6)]
        public int CustomerNumber { get; set; }

        /// <summary>
        /// Not serialized; it is computed from members 7 and 8, and completion takes precedence:
        /// completed=true gives Completed whatever the registration, completed=false with
        /// registered=true gives Planned, and both false gives NotRegistered.
        /// </summary>
        public TreatmentJournalStatus Status
        {
            get
            {
                if (TreatementCompleted)
                {
                    return TreatmentJournalStatus.Completed;
                }
                else if (RegisterednIJournal)
                {
                    return TreatmentJournalStatus.Planned;
                }
                return TreatmentJournalStatus.NotRegistered;
            }
        }

        [DataMember(Order = 7)]
        public bool TreatementCompleted { get; set; }

        [DataMember(Order = 8)]
        public bool RegisterednIJournal { get; set; }
    }
}
