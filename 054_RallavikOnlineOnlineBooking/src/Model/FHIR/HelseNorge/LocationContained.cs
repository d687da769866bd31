/*
 * Location to be contained in an appointment. It gets the fixed contained-location Id, the
 * location profile Meta and a free-text address.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;
using Rallavik.Online.Infrastructure.Extensions;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Location")]
    public class LocationContained : Location
    {
        /// <summary>
        /// Built once and assigned to every instance.
        /// </summary>
        private static readonly RallavikFhirMeta ModelMeta = new("http://ehelse.no/fhir/StructureDefinition/hn-primary-appointment_containedlocation");
        private static readonly string LocationContainedId = ContainedResourceId.ContainedLocation.GetDescription();

        public LocationContained(string address)
        {
            Id = LocationContainedId;
            Meta = ModelMeta;
            // Address here is the local one-argument type, so the string ends up in Address.Text.
            Address = new Address(address);
        }
    }
}
