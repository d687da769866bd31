/*
 * Answers existence questions through an IDbContext, each with one scalar query: whether a clinic
 * or clinician row is both licensed and active, and which user is flagged for online booking.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Dapper
{
    public static class DbUtils
    {
        public static bool ActiveClinicExists(int clinicId, IDbContext queryContext)
        {
            // COUNT(1) cast to BIT turns any positive count into 1, so 3 matching rows give true
            // and none give false.
            return queryContext.ExecuteScalar<bool>("SELECT CAST(COUNT(1) AS BIT) FROM Business WHERE ActorID = @ClinicId AND ActiveLicense = 1 AND Active = 1", new { ClinicId = clinicId });
        }

        public static bool ActiveClinicianExists(int clinicianId, IDbContext queryContext)
        {
            return queryContext.ExecuteScalar<bool>("SELECT CAST(COUNT(1) AS BIT) FROM Employee WHERE ActorID = @ClinicianId AND ActiveLicense = 1 AND Active = 1", new { ClinicianId = clinicianId });
        }

        /// <summary>
        /// Returns null when no user row has IsOnlineBooking = 1.
        /// </summary>
        public static int? GetBELSAVELUserId(this IDbContext queryContext)
        {
            return queryContext.ExecuteScalar<int?>("SELECT TOP(1) UserID FROM [User] WHERE IsOnlineBooking = 1");
        }
    }
}
