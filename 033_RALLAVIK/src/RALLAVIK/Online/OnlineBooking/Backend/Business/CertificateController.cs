/*
 * Loads the stored certificates with their passwords decrypted. Each row of the Certificate table
 * yields one PrivateCertificate. It is built from the raw Certificate bytes and a password made by
 * decoding the PasswordKey bytes with the system default encoding and passing that text to
 * RallavikTextCrypto.Decrypt.
 */
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Crypto;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.Infrastructure;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public class CertificateController : BaseController, ICertificateController
    {
        public CertificateController(ConnectionString testDatabaseConnection)
            : base(testDatabaseConnection)
        {
        }

        public IEnumerable<PrivateCertificate> GetCertificates()
        {
            var certificateDac = new CertificateDAC(ConnectionString);
            // ToList runs the whole pipeline here, so every row is read and decrypted before the
            // method returns. A database null in either binary column makes the byte[] cast throw
            // InvalidCastException.
            return certificateDac.GetCertificateData().Tables["Certificate"].Rows.Cast<DataRow>()
                                 .Select(row => new { row = row, encryptedPassword = Encoding.Default.GetString((byte[])row["PasswordKey"]) })
                                 .Select(a => new { a.row, a.encryptedPassword, clearTextPassword = RallavikTextCrypto.Decrypt(a.encryptedPassword) })
                                 .Select(a => new { a.row, a.encryptedPassword, a.clearTextPassword, encryptedCertificate = (byte[])a.row["Certificate"] })
                                 .Select(a => new PrivateCertificate(a.encryptedCertificate, a.clearTextPassword)).ToList();
        }
    }
}
