namespace Rallavik.Online.OnlineBooking.Constants.Fhir
{
    /// <summary>
    /// Holds system codes used in FHIR resources
    /// </summary>
    public static class FhirSystemCodes
    {
        /// <summary>
        /// RFC 3986 system: identifier values under it are URIs.
        /// </summary>
        public static string SlotIdentifier = "urn:ietf:rfc:3986";
    }
}
