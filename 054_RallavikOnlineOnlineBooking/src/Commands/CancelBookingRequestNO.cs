/*
 * Request to cancel one booking in a given database. It carries the booking number, the
 * identification of the requesting user, the patient and two boolean flags.
 */
using System;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class CancelBookingRequestNO : SingleDatabaseRequest
    {
        public CancelBookingRequestNO()
        {
        }

        /// <summary>
        /// This constructor leaves RegisterInJournal and AllowAllCancel false, so set them
        /// afterwards when they are needed.
        /// </summary>
        public CancelBookingRequestNO(int pBookingIDId, PersonalIdentification pIdentifiedUser, Patient pat, Guid pRallavikDatabaseID) : base(pRallavikDatabaseID)
        {
            BookingID = pBookingIDId;
            Patient = pat;
            IdentificationForUser = pIdentifiedUser;
        }

        /// <summary>
        /// Member orders run 1, 3, 4, 5, 6, so this contract has no member with order 2.
        /// </summary>
        [DataMember(Order = 1)]
        public int BookingID { get; set; }

        [DataMember(Order = 3)]
        public PersonalIdentification IdentificationForUser { get; set; }

        [DataMember(Order = 4)]
        public Patient Patient { get; set; }

        [DataMember(Order = 5)]
        public bool RegisterInJournal { get; set; }

        [DataMember(Order = 6)]
        public bool AllowAllCancel { get; set; }
    }
}
