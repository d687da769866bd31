/*
 * Holds a PKCS#12 certificate uploaded as a base64 data URL, with its password stored
 * Blowfish-encrypted. UpdateCredentials decodes the upload, rejects files over 100 KiB and opens
 * the certificate once with the password to prove the password fits and it has not expired. Only
 * after that does it replace the stored bytes and key. ToX509Certificate reverses this for a
 * stored certificate, allowing only the SwedishSIO type and only when DatabaseCreated matches the
 * given date.
 */
using System;
using System.Security.Cryptography.X509Certificates;
using System.Text.RegularExpressions;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Backend.Crypto;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Entities.Orm
{
    public class Certificate : IEntity<Guid>
    {
        /// <summary>
        /// Parameterless constructor for the ORM; every instance gets a fresh Guid, which the
        /// public constructor also gets through this().
        /// </summary>
        protected Certificate()
        {  
            Id = Guid.NewGuid();    
        }

        public Certificate(string certificateFile, string password, CertificateType type) : this()
        {
            Type = type;
            UpdateCredentials(certificateFile, password);
        }

        public virtual Guid Id { get; set; }
        public virtual int? BusinessId { get; set; }
        public virtual CertificateType Type { get; protected set; }
        public virtual byte[] CertificateBytes { get; protected set; }
        public virtual byte[] PasswordKey { get; protected set; }
        public virtual DateTime? DatabaseCreated { get; set; }

        public virtual void UpdateCredentials(string certificateFile, string password)
        {
            var certificate = ExtractFile(certificateFile);
            ValidateFileSize(certificate);
            CreateX509Certificate(certificate, password);

            this.CertificateBytes = certificate;
            this.PasswordKey = Blowfish.Encrypt(password);
        }

        private static void ValidateFileSize(byte[] certificate)
        {
            // Size is measured in KiB: 102400 bytes is exactly 100 and passes, while 102401 bytes
            // fails.
            if (certificate.Length / 1024.0 > 100)
            {
                throw new CoreException(i18n.SocialInsuranceOffice.Api_CertificateInvalidFileSize);
            }
        }

        private static byte[] ExtractFile(string certificateFile)
        {
            if (string.IsNullOrWhiteSpace(certificateFile))
            {
                throw new CoreException(i18n.SocialInsuranceOffice.Api_CertificateInvalidFile);
            }

            // The upload must start with the pkcs12 data-URL prefix; if stripping it changes
            // nothing or leaves only whitespace, the file is rejected before base64 decoding.
            var data = Regex.Replace(certificateFile, @"^data:application/x-pkcs12;base64,", string.Empty);

            if (string.IsNullOrWhiteSpace(data) || certificateFile == data)
            {
                throw new CoreException(i18n.SocialInsuranceOffice.Api_CertificateInvalidFile);
            }

            return Convert.FromBase64String(data);
        }

        public static X509Certificate2 ToX509Certificate(Certificate certificate, DateTime databaseCreation)
        {
            if (certificate == null)
            {
                throw new NotFoundException(i18n.SocialInsuranceOffice.Api_CertificateNotFound);
            }

            if (certificate.Type != CertificateType.SwedishSIO)
            {
                throw new NotFoundException(i18n.SocialInsuranceOffice.Api_CertificateNotFound);
            }

            // A null DatabaseCreated never equals the given date, so such a certificate is
            // rejected here.
            if (certificate.DatabaseCreated != databaseCreation)
            {
                throw new CoreException(i18n.SocialInsuranceOffice.Api_CertificateExportSupport);
            }

            return CreateX509Certificate(certificate.CertificateBytes, Blowfish.Decrypt("BLOWFISH_KEY_PLACEHOLDER", certificate.PasswordKey));
        }

        /// <summary>
        /// The private key goes to the machine key store. Any CryptographicException while opening
        /// is reported as an invalid password, not only a wrong password. A certificate whose
        /// NotAfter is at or before the current local time is rejected, and NotAfter is shown in
        /// the general short format.
        /// </summary>
        private static X509Certificate2 CreateX509Certificate(byte[] certificateBytes, string password)
        {
            X509Certificate2 x509Certificate;

            try
            {
                x509Certificate = new X509Certificate2(certificateBytes, password, X509KeyStorageFlags.MachineKeySet);
            }
            catch (System.Security.Cryptography.CryptographicException)
            {
                throw new CoreException(i18n.SocialInsuranceOffice.Api_CertificateInvalidPassword);
            }

            if (x509Certificate.NotAfter <= DateTime.Now)
            {
                throw new CoreException(string.Format(i18n.SocialInsuranceOffice.Api_CertificateExpired, x509Certificate.NotAfter.ToString("g")));
            }

            return x509Certificate;
        }
    }
}
