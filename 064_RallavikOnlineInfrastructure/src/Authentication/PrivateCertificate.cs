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

        /// <summary>Opens a PFX file (the configuration client's certificate picker).</summary>
        public PrivateCertificate(string fileName, string password)
            : base(fileName, password, X509KeyStorageFlags.Exportable)
        {
        }

        /// <summary>Opens the PFX as stored in the configuration (Base64 text, see CertificateConfiguration.RawCertificate).</summary>
        public static PrivateCertificate CreateFromRawPfx(string rawPfx, string password)
        {
            return new PrivateCertificate(Convert.FromBase64String(rawPfx), password);
        }

        /// <summary>The PFX with its private key, as Base64 text for CertificateConfiguration.RawCertificate.</summary>
        public string GetRawPfxBytes(string password)
        {
            return Convert.ToBase64String(Export(X509ContentType.Pfx, password));
        }

        public DateTime ExpirationDate => NotAfter;

        /// <summary>The certificate itself, under the name 081's SAML token helper reads it by.</summary>
        public X509Certificate RawCertificate => this;
    }
}
