/*
 * Reads clinics from the Business table into Clinic objects with one parameterized query,
 * filtering in SQL and mapping each row in memory. The whole result is loaded into a list and
 * handed back as IQueryable, so any further query operators run over objects, not the database.
 */
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// The clinics (businesses) of the clinic database, read as the full database read does.
    /// </summary>
    public sealed class ClinicDAC : BaseDAC, IClinicDAC
    {
        public ClinicDAC(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Active, licensed clinics (names starting with '*' are hidden); with includeInactive all.
        /// </summary>
        public IQueryable<Clinic> GetClinics(bool includeInactive = false)
        {
            // With @includeInactive = 1 the OR short-circuits the filter, so every Business row
            // returns, including names starting with '*'; the '*' test reads CompanyName, not the
            // DisplayedName returned.
            var ds = ExecuteQuery(@"
SELECT b.ActorID, b.DisplayedName, b.Address1, b.Address2, b.Postalcode, b.City, b.Home, b.Work, b.Mobile, b.Fax, b.Email,
       b.EmailExtraNet AS ExternalID
  FROM Business AS b
 WHERE @includeInactive = 1
    OR (b.Active = 1 AND b.ActiveLicense = 1 AND NOT b.CompanyName LIKE '*%')", new SqlParameter("@includeInactive", includeInactive));

            // Order is the zero-based row index (the third row gets 2), following the unordered
            // result; null text columns become "".
            return ds.Tables[0].Rows.Cast<DataRow>()
                .Select((row, order) => new Clinic(row.Field<int>("ActorID"), row.Field<string>("DisplayedName"))
                {
                    Address1 = row.Field<string>("Address1") ?? "",
                    Address2 = row.Field<string>("Address2") ?? "",
                    Postalcode = row.Field<string>("Postalcode") ?? "",
                    City = row.Field<string>("City") ?? "",
                    Home = row.Field<string>("Home") ?? "",
                    Work = row.Field<string>("Work") ?? "",
                    Mobile = row.Field<string>("Mobile") ?? "",
                    Fax = row.Field<string>("Fax") ?? "",
                    Email = row.Field<string>("Email") ?? "",
                    ExternalID = row.Field<string>("ExternalID") ?? "",
                    Order = order
                })
                .ToList()
                .AsQueryable();
        }
    }
}
