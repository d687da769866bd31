/*
 * Loads every Certificate row whose CertificateType is not 9 and names the result table
 * "Certificate" so callers can look it up by that name.
 */
using System.Data;
using System.Data.SqlClient;
using BELSAVEL.DesktopApplication;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    public class CertificateDAC : BaseDAC
    {
        public CertificateDAC(ConnectionString connectionString) : base(connectionString)
        {
        }

        public DataSet GetCertificateData()
        {
            var ds = ExecuteQuery("SELECT * FROM Certificate WHERE CertificateType != 9", (SqlParameter)null, CommandType.Text);
            ds.Tables[0].TableName = "Certificate";
            return ds;
        }
    }
}
