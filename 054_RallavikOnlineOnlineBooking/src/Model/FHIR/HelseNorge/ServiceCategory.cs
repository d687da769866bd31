/*
 * CodeableConcept with exactly one coding, the fixed dental entry from the service-category value
 * set. The private Code and Display constants feed that coding and are not exposed.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("CodeableConcept")]
    public class ServiceCategory : CodeableConcept
    {
        private const string Code = "10";
        private const string Display = "Dental";
        public const string ServiceCategorySystemUri = "http://hl7.org/fhir/ValueSet/service-category";
        
        public ServiceCategory()
        {
            Coding.Add(new Coding(ServiceCategorySystemUri, Code, Display));
        }
    }
}
