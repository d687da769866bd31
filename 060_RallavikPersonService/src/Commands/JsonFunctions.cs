/*
 * Contract for building a plain JWT and a DPoP proof tied to a request URL and access token.
 */
using JWT;
using Jose;
using System.Security.Cryptography;
using Rallavik.PersonService.Helpers;

namespace Rallavik.PersonService.Commands
{
    public interface JsonFunctions
    {
        object GetJwt();
        object GetDpop(string url, string accessToken = "");
    }
}
