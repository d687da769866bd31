/*
 * Builds a signed client-assertion JWT: Request keeps an audience, a client id, a key id and an
 * XML RSA private key, and GetJsonBody turns them into an RS512 token that is valid from now for
 * ten minutes.
 */
using System;
using System.Collections.Generic;
using System.Security.Cryptography;
using JWT;
using JWT.Algorithms;
using JWT.Builder;
using Rallavik.SFM.Models;
using OPUS.BusinessLogic.Entities.SFM;

namespace Rallavik.SFM.Commands
{
    public class Authorize : BaseHandler<Authorize.Request>
    {
        public class Request : JsonFunctions
        {
            private string _audience { get; set; }
            private string _clientId { get; set; }
            private string _kid { get; set; }
            private string _rsaPrivateKey { get; set; }

            public Request(string audience, string clientId, string kid, string rsaPrivateKey)
            {
                _audience = audience;
                _clientId = clientId;
                _kid = kid;
                _rsaPrivateKey = rsaPrivateKey;
            }

            public object GetJsonBody()
            {
                var now = DateTimeOffset.UtcNow;

                // The client id is both issuer and subject, and jti is a fresh hyphen-free GUID,
                // so every token is distinct. nbf and iat share one timestamp and exp adds 600
                // seconds, so now = 1000 gives exp = 1600.
                var claims = new Dictionary<string, object>
                {
                    { "iss", _clientId },
                    { "sub", _clientId },
                    { "aud", _audience },
                    { "jti", Guid.NewGuid().ToString().Replace("-", "") },
                    { "nbf", UnixEpoch.GetSecondsSince(now) },
                    { "exp", UnixEpoch.GetSecondsSince(now.AddSeconds(600)) },
                    { "iat", UnixEpoch.GetSecondsSince(now) },
                };

                // Malformed XML throws here, and the same key object then serves as both public
                // and private key for RS512.
                var rsa = new RSACryptoServiceProvider();
                rsa.FromXmlString(_rsaPrivateKey);

                return JwtBuilder
                    .Create()
                    .WithAlgorithm(new RS512Algorithm(rsa, rsa))
                    .AddHeader("kid", _kid)
                    .AddHeader("typ", "client-authentication+jwt")
                    .AddClaims(claims)
                    .Encode();
            }
        }
    }
}
