/*
 * Carries a patient's arrival at a clinic in one database.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public class RegisterArrivalRequest : SingleDatabaseRequest
    {
        /// <summary>
        /// BookingId is not a constructor argument, so it stays 0 unless it is set after
        /// construction.
        /// </summary>
        public RegisterArrivalRequest(Guid rallavikDatabaseID, int clinicID, PersonalIdentification patient) : base(rallavikDatabaseID)
        {
            ClinicID = clinicID;
            Patient = patient;
        }

        [DataMember(Order = 1)]
        public int ClinicID { get; set; }
        [DataMember(Order = 2)]
        public PersonalIdentification Patient { get; set; }
        [DataMember(Order = 3)]
        public int BookingId { get; set; }
    }
}
