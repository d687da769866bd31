using System;

namespace Rallavik.SFM.Models
{
    /// <summary>
    /// Clinic data in the application's own shape, later mapped to the FHIR SfmOrganization.
    /// PartOf is null for a top-level clinic.
    /// </summary>
    public class OpusOrganization
    {
        public string Id { get; set; }
        public Guid ActorGuid { get; set; }
        public string OrganizationNumber { get; set; }
        public string HERId { get; set; }
        public string SFMId { get; set; }
        public string CompanyName { get; set; }
        public string PhoneNumber { get; set; }
        public string Email { get; set; }
        public string AddressText { get; set; }
        public string AddressLine { get; set; }
        public string AddressCity { get; set; }
        public string AddressPostalCode { get; set; }
        public string OpusVersion { get; set; }
        public string UpdateTime { get; set; }
        public bool Active { get; set; }
        public string PartOf { get; set; }
    }
}
