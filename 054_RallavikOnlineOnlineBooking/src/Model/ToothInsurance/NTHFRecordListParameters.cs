/*
 * Inputs for listing a patient's NTHF records at one clinic, carrying the BankIdConfirmed flag and
 * the journal access consent.
 */
using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model.ToothInsurance
{
    [DataContract] //Needs to be here to be correclty serialized by DCS.
    public class NTHFRecordListParameters
    {
        /// <summary>
        /// This is the only constructor, and it needs all three values; there is no parameterless
        /// one.
        /// </summary>
        public NTHFRecordListParameters(PersonalIdentification personalIdentification, string clinicId, bool bankIdConfirmed)
        {
            PersonalIdentification = personalIdentification;
            ClinicId = clinicId;
            BankIdConfirmed = bankIdConfirmed;
        }

        [DataMember(Order = 1)]
        public PersonalIdentification PersonalIdentification { get; set; }

        [DataMember(Order = 2)]
        public string ClinicId { get; set; }

        [DataMember(Order = 3)]
        public bool BankIdConfirmed { get; set; }

        /// <summary>
        /// The initializer gives each instance built through the constructor its own empty consent
        /// object.
        /// </summary>
        [DataMember(Order = 4)]
        public JournalAccessConsent JournalAccessConsent { get; set; } = new JournalAccessConsent();
    }
}
