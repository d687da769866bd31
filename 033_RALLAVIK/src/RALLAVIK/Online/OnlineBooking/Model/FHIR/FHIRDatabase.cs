/*
 * Holds a connection string and a database ID, both set by the constructor and read-only outside
 * the class.
 */
using BELSAVEL.DesktopApplication;

namespace Rallavik.Online.OnlineBooking.Model.FHIR
{
    public class FHIRDatabase
    {
        public FHIRDatabase(ConnectionString connString, string databaseId)
        {
            ConnString = connString;
            DatabaseId = databaseId;
        }

        public ConnectionString ConnString { get; private set; }
        public string DatabaseId { get; private set; }
    }
}
