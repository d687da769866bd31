/*
 * Carries a move of an existing booking to a new time slot in one database. It includes the
 * patient, both identifications, an optional message and several options.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract()]
    public class ModifyBookingRequest : SingleDatabaseRequest
    {
        public ModifyBookingRequest() { }

        /// <summary>
        /// The database ID comes from the new time slot and both identifications come from the
        /// patient, so neither argument may be null. Message, HoursBeforeCurrentLimit and the flags
        /// stay at their defaults until they are set.
        /// </summary>
        public ModifyBookingRequest(int pBookingID, TimeSlot pNewTimeSlot, Patient patient)
            : base(pNewTimeSlot.RallavikDatabaseID)
        {
            Booking = pBookingID;
            NewTimeSlot = pNewTimeSlot;
            IdentificationForBooking = patient.PersonalNumber;
            IdentificationForUser = patient.PersonalNumber;
            Patient = patient;
        }

        [DataMember(Order = 0)]
        public Patient Patient { get; set; }

        /// <summary>
        /// Holds the booking's ID as an int, not a Booking object.
        /// </summary>
        [DataMember(Order = 1)]
        public int Booking { get; set; }

        [DataMember(Order = 2)]
        public TimeSlot NewTimeSlot { get; set; }

        [DataMember(Order = 3)]
        public PersonalIdentification IdentificationForBooking { get; set; }

        [DataMember(Order = 4)]
        public PersonalIdentification IdentificationForUser { get; set; }

        [DataMember(Order = 5)]
        public string Message { get; set; }

        [DataMember(Order = 6)]
        public bool RegisterInJournal { get; set; }

        [DataMember(Order = 7)]
        public int HoursBeforeCurrentLimit { get; set; }

        [DataMember(Order = 8)]
        public bool AllowAllReschedule { get; set; }

        [DataMember(Order = 9)]
        public bool IsNorway { get; set; }
    }
}
