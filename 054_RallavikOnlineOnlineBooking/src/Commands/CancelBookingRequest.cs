/*
 * Carries a request to cancel one booking in one database, naming the booking, the person the
 * booking is for and the person making the request.
 */
using System;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class CancelBookingRequest : SingleDatabaseRequest
    {
        public CancelBookingRequest() { }
        /// <summary>
        /// The database ID is passed to the base class. RegisterInJournal and AllowAllCancel are
        /// not constructor arguments, so they stay false unless they are set afterwards.
        /// </summary>
        public CancelBookingRequest(int bookingIDId,
            PersonalIdentification identifiedUser,
            PersonalIdentification identificationForBooking,
            Guid rallavikDatabaseId
            ) : base(rallavikDatabaseId)
        {
            this.BookingID = bookingIDId;
            this.IdentificationForBooking = identificationForBooking; 
            this.IdentificationForUser = identifiedUser;
        }

        [DataMember(Order = 1)]
        public int BookingID { get; set; }

        [DataMember(Order = 2)]
        public PersonalIdentification IdentificationForBooking { get; set; }

        [DataMember(Order = 3)]
        public PersonalIdentification IdentificationForUser { get; set; }

        [DataMember(Order = 4)]
        public bool RegisterInJournal { get; set; }

        [DataMember(Order = 5)]
        public bool AllowAllCancel { get; set; }
    }
}
