/*
 * Enumerations shared across the service: the API access level used when parsing persons, the kind
 * of Response built, and address confidentiality levels.
 */
using JWT;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Rallavik.PersonService.Helpers;
using RestSharp;
using System.Security.Cryptography;

namespace Rallavik.PersonService
{
    public enum ApiAccessType
    {
        /// <summary>
        /// As the first member, None is the default value of an unset ApiAccessType.
        /// </summary>
        None,
        FullAccess,
        RestrictedAccess
    }

    public enum ResponseType
    {
        AuthorizeResponse,
        PersonResponse,
        ErrorResponse
    }

    public enum AddressConfidentiality
    {
        Unclassified,
        ClientAddress,
        Confidential,
        StrictlyConfidential
    }
}
