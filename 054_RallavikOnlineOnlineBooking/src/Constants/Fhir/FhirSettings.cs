/*
 * Format for FHIR date-times: second precision, with the time zone offset written through K.
 */
namespace Rallavik.Online.OnlineBooking.Constants.Fhir
{
    public static class FhirSettings
    {
        public const string DateTimeOffsetFormat = "yyyy-MM-ddTHH:mm:ssK";
    }
}
