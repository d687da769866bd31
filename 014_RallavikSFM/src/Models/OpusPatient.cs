using System;

namespace Rallavik.SFM.Models
{
    /// <summary>
    /// Patient data in the application's own shape, later mapped to the FHIR SfmPatient.
    /// </summary>
    public class OpusPatient
    {
        public OpusPidType PidType { get; set; }
        public string Id { get; set; }
        public Guid ActorGuid { get; set; }
        public string PID { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public bool Active { get; set; }
        public string BirthDate { get; set; }
        public byte Sex { get; set; }
        /// <summary>
        /// FHIR gender from Sex, as for OpusPerson: 1 male, 2 female, anything else other.
        /// </summary>
        public string Gender
        {
            get
            {
                if (Sex == 1) return "male";
                if (Sex == 2) return "female";
                return "other";
            }
        }
        public string AddressText { get; set; }
        public string AddressLine { get; set; }
        public string AddressCity { get; set; }
        public string AddressPostalCode { get; set; }
        public string TelHome { get; set; }
        public string TelMobile { get; set; }
        public string TelWork { get; set; }
    }
}
