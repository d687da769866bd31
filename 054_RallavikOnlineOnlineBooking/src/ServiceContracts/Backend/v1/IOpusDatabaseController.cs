/*
 * Controller contract with the same five database operations as IOpusDatabaseAPI. Here the single
 * read is named GetDatabase, and the delete parameter is called id.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1
{
    public interface IOpusDatabaseController
    {
        RallavikDatabase[] GetAllDatabases();

        Rallavik.Online.OnlineBooking.Model.RallavikDatabase GetDatabase(Guid id);

        void PostDatabase(Rallavik.Online.OnlineBooking.Model.RallavikDatabase pOpusDatabase);

        RallavikDatabase PutDatabase(RallavikDatabaseDiff opusDatabaseDiff);

        void DeleteDatabase(Guid id);
    }
}
