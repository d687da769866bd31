using System;
using System.Runtime.Serialization;
using System.Security.Cryptography.X509Certificates;
using Rallavik.Online.Infrastructure;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// The public part of a client certificate (no private key), sent to Rallavik Online to
    /// identify the account that owns the certificate.
    /// </summary>
    [DataContract]
    public class PublicCertificate
    {
        [DataMember(Order = 1)]
        public string Thumbprint { get; set; }

        [DataMember(Order = 2)]
        public string Subject { get; set; }

        [DataMember(Order = 3)]
        public DateTime ExpirationDate { get; set; }

        /// <summary>The DER bytes of the certificate, base64.</summary>
        [DataMember(Order = 4)]
        public string RawData { get; set; }

        public static PublicCertificate CreateFromPrivateCertificate(PrivateCertificate certificate) =>
            new PublicCertificate
            {
                Thumbprint = certificate.Thumbprint,
                Subject = certificate.Subject,
                ExpirationDate = certificate.ExpirationDate,
                RawData = Convert.ToBase64String(certificate.Export(X509ContentType.Cert))
            };

        public PublicCertificate Clone() =>
            new PublicCertificate { Thumbprint = Thumbprint, Subject = Subject, ExpirationDate = ExpirationDate, RawData = RawData };
    }
}
