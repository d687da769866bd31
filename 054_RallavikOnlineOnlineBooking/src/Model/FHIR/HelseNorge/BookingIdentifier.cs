/*
 * Identifier for a booking that pairs the given booking id, stored unchanged as Value, with the
 * fixed citizen-portal instance-identifier system URI.
 */
using System.Runtime.Serialization;
using Hl7.Fhir.Introspection;
using Hl7.Fhir.Model;

namespace Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge
{
    [DataContract]
    [FhirType("Identifier")]
    public class BookingIdentifier : Identifier
    {
        public const string BookingSystemUri = "http://ehelse.no/fhir/CodeSystem/no-citizenportal-instanceidentifier";

        public BookingIdentifier(string bookingId) : base(BookingSystemUri, bookingId)
        {
        }
    }
}
