/*
 * Inputs for revoking a patient's NTHF consent at a clinic, with the revocation date and consent
 * URL; DataMember Order values 1 to 5 fix the member order.
 */
using System;
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.ToothInsurance
{
    public class NTHFConsentRevocation
    {
        [DataMember(Order = 1)]
        public PersonalIdentification PersonalIdentification { get; set; }

        [DataMember(Order = 2)]
        public string ClinicId { get; set; }

        [DataMember(Order = 3)]
        public bool BankIdConfirmed { get; set; }

        [DataMember(Order = 4)]
        public DateTime RevokedDate { get; set; }

        [DataMember(Order = 5)]
        public string ConsentURL { get; set; }
    }
}
