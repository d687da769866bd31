/*
 * Practitioner to be contained in an appointment. It gets the fixed contained-practitioner Id and
 * profile Meta, plus one name built from the title as prefix, the first name as given name and the
 * last name as family name.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.OnlineBooking.Enums.FHIR;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Practitioner")]
    public class PractitionerContained : Practitioner
    {
        private static readonly RallavikFhirMeta ModelMeta = new("http://ehelse.no/fhir/StructureDefinition/hn-primary-appointment_containedpractitioner");
        private static readonly string PractitionerId = ContainedResourceId.ContainedPractitioner.GetDescription();

        public PractitionerContained(string firstName, string lastName, string title)
        {
            Id = PractitionerId;
            Meta = ModelMeta;
            
            // A null title or first name still produces a one-element list that contains null, not
            // an empty list.
            var titleList = new List<string> { title };
            var practitionerFirstNameList = new List<string> { firstName };

            var HumanName = new HumanName
            {
                Prefix = titleList,
                Given = practitionerFirstNameList,
                Family = lastName
            };
            Name.Add(HumanName);
        }
    }
}
