/*
 * Immutable search criteria: key usage flags, chain-validation switch and issuer substring.
 * NetIdService.Filter uses them in successive X509Certificate2Collection.Find calls.
 */
using System.Security.Cryptography.X509Certificates;

namespace Rallavik.Service.Infrastructure.Pki
{
    internal struct PkiSearchOptions
    {
        public PkiSearchOptions(X509KeyUsageFlags flags, bool validOnly, string issuerName)
        {
            Flags = flags;
            ValidOnly = validOnly;
            IssuerName = issuerName;
        }

        public X509KeyUsageFlags Flags { get; }
        public bool ValidOnly { get; }
        public string IssuerName { get; }
    }
}
