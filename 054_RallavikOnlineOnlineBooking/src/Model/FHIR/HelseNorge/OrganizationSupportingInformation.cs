/*
 * Supporting-information reference with both arguments fixed, type Organization and the
 * contained-organization reference value, in the same way as LocationSupportingInformation.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;
using Rallavik.Online.OnlineBooking.Enums.FHIR;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Reference")]
    public class OrganizationSupportingInformation : BaseSupportingInformation
    {
        public OrganizationSupportingInformation() : base(FHIRResourceType.Organization, ContainedResourceReference.ContainedOrganization)
        {
        }
    }
}
