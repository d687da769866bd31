/*
 * Looks up the personal identity number of the User linked to a business's responsible employee.
 */
using System.Linq;
using Rallavik.Online.OnlineBooking.Model.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class ClinicianV2Repository : ORMRepositoryBase<ClinicianV2, int>, IClinicianV2Repository
    {
        public ClinicianV2Repository(IORMDbContext context) : base(context)
        {
        }

        public string GetBusinessResponsibleClinicianSSN(int businessId)
        {
            const string sql = @"
SELECT PersonalIdentityNumber AS ClinicianSSN from Business
JOIN [User] ON Business.RespEmployee_ID = [User].Employee_ID
WHERE ActorID = @businessId;";

            // Returns null when the business has no responsible employee or that employee has no
            // User row. If there are several User rows, the first is used.
            return _context
                .Query<string>(sql, new
                {
                    businessId = businessId
                })
                .FirstOrDefault();
        }
    }
}
