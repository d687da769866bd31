/*
 * Supporting-information reference with both arguments fixed, type Location and the
 * contained-location reference value, so the constructor takes no input.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;
using Rallavik.Online.OnlineBooking.Enums.FHIR;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Reference")]
    public class LocationSupportingInformation : BaseSupportingInformation
    {
        public LocationSupportingInformation() : base(FHIRResourceType.Location, ContainedResourceReference.ContainedLocation)
        {
        }
    }
}
