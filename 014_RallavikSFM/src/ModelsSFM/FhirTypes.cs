/*
 * Plain property bags with no logic, used as values inside the SFM payloads. Telecom and
 * ContactPoint carry the same three string fields.
 */
using System.Collections.Generic;

namespace Rallavik.SFM.ModelsSFM
{
    /// <summary>
    /// FHIR data types used by the SFM payloads, named as the FHIR JSON names them.
    /// </summary>
    public class Identifier
    {
        public string use { get; set; }
        public string system { get; set; }
        public string value { get; set; }
    }

    public class Coding
    {
        public string system { get; set; }
        public string code { get; set; }
        public string display { get; set; }
    }

    public class Telecom
    {
        public string system { get; set; }
        public string value { get; set; }
        public string use { get; set; }
    }

    public class ContactPoint
    {
        public string system { get; set; }
        public string value { get; set; }
        public string use { get; set; }
    }

    public class Address
    {
        public string use { get; set; }
        public string type { get; set; }
        public string text { get; set; }
        /// <summary>
        /// A list, because FHIR allows several street lines in one address.
        /// </summary>
        public List<string> line { get; set; }
        public string city { get; set; }
        public string postalCode { get; set; }
    }

    public class Quantity
    {
        /// <summary>
        /// Nullable, so a quantity without a number can still carry its unit.
        /// </summary>
        public decimal? value { get; set; }
        public string unit { get; set; }
    }
}
