/*
 * Carries a new booking for one patient in one time slot of one database, with a message and
 * flags. It has no constructor of its own, so each member is set after creation and the flags
 * start false.
 */
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract()]
    public sealed class NewBookingRequest : SingleDatabaseRequest
    {
        [DataMember(Order = 1)]
        public Patient Patient { get; set; }

        [DataMember(Order = 2)]
        public TimeSlot TimeSlot { get; set; }

        [DataMember(Order = 3)]
        public bool IsLoggedIn { get; set; }

        [DataMember(Order = 4)]
        public string Message { get; set; }

        [DataMember(Order = 5)]
        public bool IsNorway { get; set; }

        [DataMember(Order = 6)]
        public bool CreateCustomerNumber { get; set; }
    }
}
