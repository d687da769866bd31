/*
 * Declares the database connection operations that DatabaseConnectionService implements, mostly as
 * pass-throughs to the repository.
 */
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Services
{
    public interface IDatabaseConnectionService
    {
        DatabaseConnection CreateDatabaseConnection();
        List<DatabaseConnection> GetDatabaseConnections();
        /// <summary>
        /// Returns 1 when the connection opens; a failure comes back as an exception, not as
        /// another number.
        /// </summary>
        int TestDatabase(DatabaseConnection databaseConnection);
        /// <summary>
        /// A result below 1, such as -1, means nothing was saved and no configuration entry was
        /// written.
        /// </summary>
        int SaveDatabaseConnection(DatabaseConnection databaseConnection);
        int RemoveDatabaseConnection(DatabaseConnection databaseConnection);
        List<DatabaseConnection> FilterSearchResultsOnLine();
        void RegisterDataBaseConnectionOnline(DatabaseConnection databaseConnection);
        void DeleteDataBaseConnectionOnline(DatabaseConnection databaseConnection);
    }
}
