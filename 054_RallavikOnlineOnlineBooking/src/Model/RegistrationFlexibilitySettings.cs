using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// A flexibility setting object which describe fields that are hidden in customer registration
    /// </summary>
    [DataContract]
    public sealed class RegistrationFlexibilitySettings
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public RegistrationFlexibilitySettings()
        {
            // Mobile phone and email fields are shown by default; campaign code starts hidden, and
            // every other field starts hidden as the bool default.
            this.MobilePhoneNumberEnabled = true;
            this.EmailEnabled = true;
            // Set explicitly although false is already the default, making the hidden start state
            // visible.
            this.CampaignCodeEnabled = false;
        }

        /// <summary>
        /// Defines whether the address1 field is visible in the registration form or not
        /// </summary>
        [DataMember(Order = 1)]
        public bool Address1Enabled
        {
            get;
            set;
        }

        /// <summary>
        /// Defines whether the address2 field is visible in the registration form or not
        /// </summary>
        [DataMember(Order = 2)]
        public bool Address2Enabled
        {
            get;
            set;
        }

        /// <summary>
        /// Defines whether the postal code field is visible in the registration form or not
        /// </summary>
        [DataMember(Order = 3)]
        public bool PostalCodeEnabled
        {
            get;
            set;
        }

        /// <summary>
        /// Defines whether the mobile phone number field is visible in the registration form or not
        /// </summary>
        [DataMember(Order = 4)]
        public bool MobilePhoneNumberEnabled
        {
            get;
            set;
        }

        /// <summary>
        /// Defines whether the phone number field is visible in the registration form or not
        /// </summary>
        [DataMember(Order = 5)]
        public bool PhoneNumberEnabled
        {
            get;
            set;
        }

        /// <summary>
        /// Defines whether the email field is visible in the registration form or not
        /// </summary>
        [DataMember(Order = 6)]
        public bool EmailEnabled
        {
            get;
            set;
        }

        /// <summary>
        /// Defines whether the campaign code field is visible in the registration form or not
        /// </summary>
        [DataMember(Order = 7)]
        public bool CampaignCodeEnabled
        {
            get;
            set;
        }
    }
}
