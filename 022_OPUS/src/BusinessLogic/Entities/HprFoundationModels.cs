/*
 * Holds configuration for calling a web service and the JSON shapes it exchanges.
 * HprWebserviceSettings groups the client id, key id, private key, audience, token endpoint, API
 * base URL and scope. HprCertificateBlob maps a JSON document carrying a client id, a private key
 * and a nested key id. The remaining classes map person records through Newtonsoft JsonProperty
 * names: a Helseperson holds a Person and a list of Godkjenning entries built from HprKode name
 * and value pairs.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace OPUS.BusinessLogic.Entities
{
    public class HprWebserviceSettings
    {
        public const string DefaultScope = "privilix:hpr/basic";

        public string ClientId;
        public string Kid;
        public string RsaPrivateKey;
        public string Audience;
        public string TokenEndpoint;
        public string ApiBaseUrl;
        /// <summary>
        /// Starts as DefaultScope for every new instance; callers may overwrite it per instance.
        /// </summary>
        public string Scope = DefaultScope;
    }

    public class HprCertificateBlob
    {
        [JsonProperty(PropertyName = "clientId")]
        public string ClientId { get; set; }

        [JsonProperty(PropertyName = "rsaPrivateKey")]
        public string RsaPrivateKey { get; set; }

        [JsonProperty(PropertyName = "privateJwk")]
        public HprCertificatePrivateJwk PrivateJwk { get; set; }
    }

    public class HprCertificatePrivateJwk
    {
        [JsonProperty(PropertyName = "kid")]
        public string Kid { get; set; }
    }

    public class Person
    {
        [JsonProperty(PropertyName = "fornavn")]
        public string Fornavn { get; set; }

        [JsonProperty(PropertyName = "mellomnavn")]
        public string Mellomnavn { get; set; }

        [JsonProperty(PropertyName = "etternavn")]
        public string Etternavn { get; set; }
    }

    public class HprKode
    {
        [JsonProperty(PropertyName = "navn")]
        public string Navn { get; set; }

        [JsonProperty(PropertyName = "verdi")]
        public string Verdi { get; set; }
    }

    public class Godkjenning
    {
        [JsonProperty(PropertyName = "helsepersonellkategori")]
        public HprKode Helsepersonellkategori { get; set; }

        [JsonProperty(PropertyName = "avsluttetStatus")]
        public HprKode AvsluttetStatus { get; set; }
    }

    public class Helseperson
    {
        /// <summary>
        /// Declared as int, so Json.NET fails deserialization when the JSON value cannot be
        /// converted to an integer.
        /// </summary>
        [JsonProperty(PropertyName = "hprNummer")]
        public int HprNummer { get; set; }

        [JsonProperty(PropertyName = "person")]
        public Person Person { get; set; }

        /// <summary>
        /// Json.NET leaves this null when the JSON omits the property.
        /// </summary>
        [JsonProperty(PropertyName = "godkjenninger")]
        public List<Godkjenning> Godkjenninger { get; set; }
    }
}
