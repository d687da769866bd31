/*
 * Carries a payment amount for one booking and one patient in one database.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Commands
{
    [DataContract]
    public sealed class NewPaymentRequest : SingleDatabaseRequest
    {
        public NewPaymentRequest() { }

        /// <summary>
        /// Amount is a double, so it is stored as binary floating point, and a value such as 0.1 is
        /// not held exactly.
        /// </summary>
        public NewPaymentRequest(int pBookingID, PersonalIdentification pPatientIdentification, Guid pRallavikDatabaseID, double pAmount) : base(pRallavikDatabaseID)
        {
            BookingID = pBookingID;
            PatientIdentification = pPatientIdentification;
            Amount =  pAmount;
        }

        [DataMember(Order = 1)]
        public int BookingID { get; set; }
        [DataMember(Order = 2)]
        public PersonalIdentification PatientIdentification { get; set; }
        [DataMember(Order = 3)]
        public double Amount { get; set; }
    }
}
