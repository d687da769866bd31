/*
 * Backend create, read, update and delete contract for RallavikDatabase records keyed by Guid.
 * Updates arrive as a RallavikDatabaseDiff and return a RallavikDatabase.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1
{
    public interface IOpusDatabaseAPI
    {
        RallavikDatabase[] GetAllDatabases();

        RallavikDatabase GetDatabaseById(Guid id);

        void PostDatabase(RallavikDatabase pOpusDatabase);

        RallavikDatabase PutDatabase(RallavikDatabaseDiff opusDatabaseDiff);

        void DeleteDatabase(Guid pOpusDatabaseID);
    }
}
