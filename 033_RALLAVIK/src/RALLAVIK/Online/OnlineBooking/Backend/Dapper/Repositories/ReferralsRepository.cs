/*
 * Fetches one patient's referral journal entries through the shared context and maps each row to a
 * Referral by column alias.
 */
using System.Collections.Generic;

using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public sealed class ReferralsRepository : RepositoryBase<Referral,int>,IReferralsRepository
    {
        public ReferralsRepository(IDbContext context) : base(context)
        {
        }

        public IEnumerable<Referral> GetReferrals(int id)
        {
            return _context.Query<Referral>(SqlGetReferrals, new { Id = id });
        }

        /// <summary>
        /// The table variable limits journal rows to codes 22100, 22150 and 22850. Employee and
        /// Business are tied to the journal through BID and RID, while Application has no join
        /// condition, so each journal row repeats once per Application row.
        /// </summary>
        private const string SqlGetReferrals =
            @"
            DECLARE @KodeList TABLE (kode INT);
            INSERT INTO @KodeList (kode) VALUES (22100), (22150), (22850);
            SELECT
	            j.Tekst AS Title,
	            j.Dato AS Created,
	            e.ActorID AS ClinicianID,
	            e.Active AS ClinicianActive,
	            b.ActorID AS ClinicID,
	            a.DatabaseId AS OpusDatabaseID
            FROM 
                Journal j,
	            Employee e,
	            Business b,
	            Application a
            WHERE j.PID = @Id
	            AND j.Kode IN (SELECT kode FROM @KodeList)
	            AND e.EmployeeLicenseID = j.BID
	            AND b.BusinessLicenseID = j.RID";
    }
}
