/*
 * Reports whether one specific Permission row exists, returning false when the query finds no row.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class PermissionRepository : IPermissionRepository
    {
        private IDbContext oc;

        public PermissionRepository(IDbContext context)
        {
            oc = context;
        }

        public bool ArrivalRegistrationLicenseExists()
        {
            return oc.QueryFirstOrDefault<bool>(@"
SELECT TOP 1 1
  FROM Permission 
 WHERE PermissionEntity_ID = 107
 AND Permission = 32");
        }
    }
}
