/*
 * Request to check a patient in for one booking, identified by the booking id and the patient's
 * personal identification. The reply is a plain base response.
 */
namespace Rallavik.Online.OnlineBooking.Commands.ArrivalRegistration
{
    using System.Runtime.Serialization;
    using Rallavik.Online.Infrastructure.Messaging;
    using Rallavik.Online.OnlineBooking.Model;

    public static class CheckInPatientForBooking
    {
        [DataContract]
        public class Request : IRequest<BaseResponse>
        {
            public Request(int bookingId, PersonalIdentification patient)
            {
                this.BookingId = bookingId;
                this.PatientSsn = patient;
            }

            [DataMember(Order = 1)]
            public int BookingId { get; set; }

            /// <summary>
            /// Typed as PersonalIdentification rather than as a string.
            /// </summary>
            [DataMember(Order = 2)]
            public PersonalIdentification PatientSsn { get; set; }
        }
    }
}
