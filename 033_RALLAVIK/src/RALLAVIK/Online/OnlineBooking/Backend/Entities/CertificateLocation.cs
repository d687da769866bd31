/*
 * Describes where a certificate and its password can be found. The abstract base holds only the
 * password. One subclass locates the certificate by a Guid and the other by a file path.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Entities
{
    public abstract class CertificateLocation
    {
        protected CertificateLocation(string pPassword)
        {
            Password = pPassword;
        }

        public string Password { get; set; }
    }

    /// <summary>
    /// Points to a certificate by its Guid; the password is passed through to the base class.
    /// </summary>
    public class DatabaseCertificateLocation : CertificateLocation
    {
        public DatabaseCertificateLocation(System.Guid pCertificateGuid, string pPassword)
            : base(pPassword)
        {
            CertificateGuid = pCertificateGuid;
        }

        public System.Guid CertificateGuid { get; set; }
    }

    /// <summary>
    /// Points to a certificate by a file path, together with its password.
    /// </summary>
    public class FileCertificateLocation : CertificateLocation
    {
        public FileCertificateLocation(string pFilePath, string pPassword)
            : base(pPassword)
        {
            FilePath = pFilePath;
        }

        public string FilePath { get; set; }
    }
}
