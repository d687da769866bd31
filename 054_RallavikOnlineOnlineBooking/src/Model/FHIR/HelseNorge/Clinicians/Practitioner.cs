/*
 * Builds a practitioner resource in one step from name parts, an external id and qualification
 * display texts. Each qualification becomes a ClinicianCoding inside one CodeableConcept, which is
 * held by a single QualificationComponent. The external id becomes the only identifier, and Meta
 * names the practitioner profile.
 */
using System.Linq;
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge.Clinicians
{
    [DataContract]
    [FhirType("Practitioner", IsResource = true)]
    public class Practitioner : Hl7.Fhir.Model.Practitioner
    {
        public Practitioner(string givenName, string familyName, string externalId, params string[] qualifications)
        {
            var humanName = new HumanName()
                .WithGiven(givenName)
                .AndFamily(familyName);

            Name.Add(humanName);

            // With no qualifications the concept gets an empty coding list, but the
            // QualificationComponent is still added.
            var codings = qualifications
                .Select<string, Coding>(x => new ClinicianCoding(x))
                .ToList();

            CodeableConcept qualification = new()
            {
                Coding = codings
            };

            Qualification = new System.Collections.Generic.List<QualificationComponent>
            {
                new()
                {
                    Code = qualification
                }
            };

            var practitionerExternalId = new PractitionerExternalIdIdentifier(externalId);

            Identifier = new System.Collections.Generic.List<Identifier>
            {
                practitionerExternalId
            };

            Meta = new RallavikFhirMeta("http://hl7.no/fhir/StructureDefinition/no-helseapi-Practitioner");
        }
    }
}
