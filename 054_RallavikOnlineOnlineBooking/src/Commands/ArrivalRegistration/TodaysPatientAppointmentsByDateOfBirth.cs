/*
 * Request and response for today's appointments of a patient found by date of birth. The request
 * carries only that date, and the response lists the matching appointments.
 */
namespace Rallavik.Online.OnlineBooking.Commands.ArrivalRegistration
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Runtime.Serialization;
    using Rallavik.Online.Infrastructure.Messaging;
    using Rallavik.Online.OnlineBooking.Commands;

    public static class TodaysPatientAppointmentsByDateOfBirth
    {
        [DataContract]
        public class Request : IRequest<Response>
        {
            [DataMember(Order = 0)]
            public DateTime DateOfBirth { get; set; }
        }

        [DataContract]
        public class Response : BaseResponse
        {
            [DataMember(Order = 0)]
            public IEnumerable<Appointment> PatientAppointments { get; set; } = Enumerable.Empty<Appointment>();
        }
    }
}
