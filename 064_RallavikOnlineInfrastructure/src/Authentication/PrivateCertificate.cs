using System;
using System.Security.Cryptography.X509Certificates;

namespace Rallavik.Online.Infrastructure
{
    /// <summary>
    /// A client certificate with its private key, opened from the stored bytes and password; used to
    /// authenticate the backend against Rallavik Online.
    /// </summary>
    public class PrivateCertificate : X509Certificate2
    {
        public PrivateCertificate(byte[] rawData, string password)
            : base(rawData, password, X509KeyStorageFlags.Exportable)
        {
        }

        public PrivateCertificate(X509Certificate2 certificate, string password)
            : base(certificate.Export(X509ContentType.Pfx, password), password, X509KeyStorageFlags.Exportable)
        {
        }

        public DateTime ExpirationDate => NotAfter;
    }
}
