/*
 * Organization to be contained in an appointment. It gets the fixed contained-organization Id and
 * the organization profile Meta. Its Name is the profession, and PartOf refers to the parent
 * organization by organization number and display name.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.OnlineBooking.Enums.FHIR;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Organization")]
    public class OrganizationContained : Organization
    {
        private static readonly RallavikFhirMeta ModelMeta = new("http://ehelse.no/fhir/StructureDefinition/hn-primary-appointment_containedorganization");
        private static readonly string OrganizationContainedId = ContainedResourceId.ContainedOrganization.GetDescription();

        public OrganizationContained(string organizationNumber, string organizationName, string profession, string clinicExternalId)
        {
            Id = OrganizationContainedId;
            Meta = ModelMeta;

            // A null or empty clinic external id leaves Identifier empty, so no identifier without
            // a value is added.
            if (!string.IsNullOrEmpty(clinicExternalId))
            {
                Identifier.Add(new ClinicContainedIdentifier(clinicExternalId));
            }

            Name = profession;
            PartOf = new PartOf(
                new OrganizationIdentifier(organizationNumber), 
                FHIRResourceType.Organization, 
                organizationName);
        }
    }
}
