/*
 * Registers and reads settlements only after a clinic API permission check. Each method opens one
 * SqlConnection and uses it for two contexts in turn: a DbContext for the permission check, then
 * an ORMDbContext for the settlement repository. Both contexts are disposed together with the
 * connection when the method returns.
 */
using System;
using System.Data.SqlClient;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public class SettlementService : ISettlementService
    {
        private readonly ConnectionString _connectionString;

        public SettlementService(ConnectionString connectionString)
        {
            _connectionString = connectionString ?? throw new ArgumentNullException(nameof(connectionString));
        }

        public Settlement RegisterSettlement(Settlement settlement)
        {
            using (var connection = new SqlConnection(_connectionString.ToString()))
            using (var permissionCheckContext = new DbContext(connection))
            {
                // Runs before anything is written and uses the settlement's own BusinessId, so the
                // repository call is reached only if this check returns normally.
                RepositoryFactory.CreateClinicApiPermissionRepository(permissionCheckContext).EnsurePermissionGranted(settlement.BusinessId, ClinicApiPermissionType.RegisterSettlements);

                using (var context = new ORMDbContext(connection))
                {
                    return RepositoryFactory.CreateSettlementRepository(context).RegisterSettlement(settlement);
                }
            }
        }

        public Settlement ViewSettlement(int id, int businessId)
        {
            using (var connection = new SqlConnection(_connectionString.ToString()))
            using (var permissionCheckContext = new DbContext(connection))
            {
                // Viewing is gated by the same RegisterSettlements permission as registering,
                // checked for the businessId passed in.
                RepositoryFactory.CreateClinicApiPermissionRepository(permissionCheckContext).EnsurePermissionGranted(businessId, ClinicApiPermissionType.RegisterSettlements);

                using (var context = new ORMDbContext(connection))
                {
                    // Both id and businessId go to the repository, not id alone.
                    return RepositoryFactory.CreateSettlementRepository(context).ViewSettlement(id, businessId);
                }
            }
        }
    }
}
