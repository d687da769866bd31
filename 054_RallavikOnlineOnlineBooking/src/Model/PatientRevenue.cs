/*
 * Data contract pairing a patient's treatment date and amount with their name and phone details.
 */
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    [DataContract]
    public class PatientRevenue
    {
        [DataMember(Order = 1)]
        public string PatientId { get; set; }
        [DataMember(Order = 2)]
        public DateTime TreatmentDate { get; set; }
        /// <summary>
        /// decimal keeps monetary amounts exact in base ten, so sums avoid binary floating-point
        /// rounding.
        /// </summary>
        [DataMember(Order = 3)]
        public decimal Amount { get; set; }
        [DataMember(Order = 4)]
        public string FirstName { get; set; }
        [DataMember(Order = 5)]
        public string LastName { get; set; }
        [DataMember(Order = 6)]
        public string PhoneMobile { get; set; }
        [DataMember(Order = 7)]
        public string PhoneHome { get; set; }
        [DataMember(Order = 8)]
        public string PhoneWork { get; set; }
    }
}
