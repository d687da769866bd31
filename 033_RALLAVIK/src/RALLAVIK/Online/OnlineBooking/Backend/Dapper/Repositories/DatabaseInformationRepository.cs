/*
 * Collects database metadata in one round trip. License profile, culture and database id come from
 * Application, and the newest DBGenerate row is turned into a System.Version.
 */
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Orm;
using System;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class DatabaseInformationRepository : IDatabaseInformationRepository
    {
        protected IDbContext _context;

        public DatabaseInformationRepository(IDbContext context)
        {
            _context = context;
        }

        public DatabaseInformation GetDatabaseInformation()
        {
            const string sql = @"
SELECT TOP 1 LicenseProfile, DBCulture as DatabaseCulture, DatabaseId
FROM [Application];

SELECT TOP 1 Major, Minor, DBVer as DatabaseVersion
FROM DBGenerate
ORDER BY DBVer DESC;";

            try
            {
                // The two SELECTs are read in order. Swapping the Read calls would map each result
                // set onto the wrong type.
                var gridReader = _context.QueryMultiple(sql);

                var databaseInformation = gridReader.Read<DatabaseInformation>().FirstOrDefault();
                var dbGenerate = gridReader.Read<DbGenerate>().FirstOrDefault();

                // Example: Major 3, Minor 2 and DatabaseVersion 15 give Version 3.2.15. Both
                // queries must return a row, or the null result throws here or at the assignment
                // below.
                var databaseVersion = new Version(
                    dbGenerate.Major,
                    dbGenerate.Minor,
                    dbGenerate.DatabaseVersion);

                databaseInformation.DatabaseVersion = databaseVersion;

                return databaseInformation;
            }
            catch (Exception e)
            {
                throw e;
            }
        }
    }
}
