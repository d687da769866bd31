/*
 * Holds one process-wide X509 certificate that any code can read or replace through a static
 * property.
 */
using System.Security.Cryptography.X509Certificates;

// ReSharper disable CheckNamespace

namespace Rallavik.Online.Infrastructure.Azure.ACS.Authentication
{
    public static class CertificateStorage
    {
        public static X509Certificate2 PrivateCertificate { get; set; }
    }
}
