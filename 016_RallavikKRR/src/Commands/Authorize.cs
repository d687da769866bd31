/*
 * Builds the signed JWT assertion that is posted to the "/token" resource to obtain an access
 * token. Request holds the audience base URI, the issuer and a per-request id. GetJsonBody turns
 * these into claims, shifted by a clock offset in seconds, and signs them with RS256. It uses the
 * first suitable certificate from KRRController.CertificateList and attaches that certificate's
 * chain as the x5c header. BaseHandler.Handle calls GetJsonBody once per offset it tries.
 */
using System;
using System.Collections.Generic;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;

using JWT;
using JWT.Algorithms;
using JWT.Builder;

namespace Rallavik.KRR.Commands
{
    public class Authorize : BaseHandler<Authorize.Request>
    {
        public Authorize()
            : base("/token")
        {
        }

        public class Request : JsonFunctions
        {
            public string BaseUri { get; set; }
            public string IssuerGuid { get; set; }
            /// <summary>
            /// Generated once in the constructor, so every retry of GetJsonBody with a different
            /// offset carries the same jti.
            /// </summary>
            public Guid JwtID { get; set; }

            public Request(string baseUri, string issuerGuid)
            {
                BaseUri = baseUri;
                IssuerGuid = issuerGuid;
                JwtID = Guid.NewGuid();
            }

            /// <summary>
            /// adjustValue moves both iat and exp. With now at T and adjustValue -61, iat is T-61
            /// and exp is T+58. Returns null when no certificate qualifies, which Handle turns into
            /// the "Empty Authorize token." error.
            /// </summary>
            public object GetJsonBody(int adjustValue)
            {
                DateTimeOffset timeNow = DateTimeOffset.UtcNow.AddSeconds(adjustValue);
                // The audience is BaseUri with a trailing slash appended. The scope string asks
                // for both read scopes, separated by spaces.
                Dictionary<string, object> jsonBody = new Dictionary<string, object>()
                {
                    { "aud", $"{BaseUri}/" },
                    { "iss", IssuerGuid },
                    { "iat", UnixEpoch.GetSecondsSince(timeNow) },
                    { "exp", UnixEpoch.GetSecondsSince(timeNow.AddSeconds(119)) },
                    { "scope", "krr:global/kontaktinformasjon.read krr:global/digitalpost.read " },
                    { "jti", JwtID },
                };

                // The first certificate with a private key that passes either branch signs the
                // token, and later ones are not examined. A key that is neither from the named
                // provider nor exportable is skipped.
                foreach(X509Certificate2 certificate in KRRController.CertificateList)
                {
                    if(certificate.PrivateKey != null)
                    {
                        // The direct cast to RSACryptoServiceProvider throws if the private key is
                        // a different RSA type.
                        CspKeyContainerInfo cspInfo = ((RSACryptoServiceProvider)certificate.PrivateKey).CspKeyContainerInfo;
                        // A key from this provider can sign RS256 directly, so the certificate
                        // itself is handed to RS256Algorithm.
                        if (cspInfo.ProviderName == "Microsoft Enhanced RSA and AES Cryptographic Provider")
                        {
                            List<string> x5cHeaderInfo = GetX5cHeaderList(certificate);
                            return JwtBuilder.Create()
                                    .WithAlgorithm(new RS256Algorithm(certificate))
                                    .AddHeader(HeaderName.X5c, x5cHeaderInfo)
                                    .AddClaims(jsonBody)
                                    .Encode();
                        }
                        else if (cspInfo.Exportable)
                        {
                            // Otherwise the exportable private key is copied into a fresh
                            // in-memory provider, and the algorithm receives the public and
                            // private keys separately. The copy is disposed once Encode has
                            // returned.
                            using (RSACryptoServiceProvider importCsp = new RSACryptoServiceProvider())
                            {
                                var keyInfo = ((RSACryptoServiceProvider)certificate.PrivateKey).ExportParameters(true);
                                importCsp.ImportParameters(keyInfo);

                                var publicKey = (RSACryptoServiceProvider)certificate.PublicKey.Key;
                                List<string> x5cHeaderInfo = GetX5cHeaderList(certificate);
                                return JwtBuilder.Create()
                                        .WithAlgorithm(new RS256Algorithm(publicKey, importCsp))
                                        .AddHeader(HeaderName.X5c, x5cHeaderInfo)
                                        .AddClaims(jsonBody)
                                        .Encode();
                            }
                        }
                    }
                }
                return null;
            }
        }

        /// <summary>
        /// Any chain build failure throws, and the exception passes out of GetJsonBody and Handle
        /// to the caller.
        /// </summary>
        private static List<string> GetX5cHeaderList(X509Certificate2 certificate)
        {
            // Calculate and return x5c (X.509 Certificate chain), which should have the signing cert first, then the rest of the chain (CA etc.)
            List<string> x5cHeaderInfo = new List<string>();
            X509Chain ch = new X509Chain();
            if (!ch.Build(certificate))
            {
                throw new InvalidOperationException("Unable to build certificate chain. This certificate is not useful.");
            }

            // Chain elements run from the signing certificate up to the root, each added as
            // standard base64 of its DER bytes, as the x5c header expects.
            foreach (X509ChainElement x509ChainElement in ch.ChainElements)
            {
                x5cHeaderInfo.Add(Convert.ToBase64String(x509ChainElement.Certificate.RawData));
            }
            return x5cHeaderInfo;
        }
    }
}
