using Rallavik.Online.OnlineBooking.Model;
using System;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1
{
    /// <summary>
    /// Offers the same operations as IOpusDatabaseAPI, but reads a single database through
    /// GetDatabase.
    /// </summary>
    public interface IOpusDatabaseController
    {
        OpusDatabase[] GetAllDatabases();

        Rallavik.Online.OnlineBooking.Model.OpusDatabase GetDatabase(Guid id);

        void PostDatabase(Rallavik.Online.OnlineBooking.Model.OpusDatabase pOpusDatabase);

        /// <summary>
        /// Takes a diff and returns the resulting database.
        /// </summary>
        OpusDatabase PutDatabase(OpusDatabaseDiff opusDatabaseDiff);

        void DeleteDatabase(Guid id);
    }
}
