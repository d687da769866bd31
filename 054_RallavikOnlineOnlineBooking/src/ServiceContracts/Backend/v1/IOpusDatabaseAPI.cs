using Rallavik.Online.OnlineBooking.Model;
using System;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.Backend.v1
{
    /// <summary>
    /// Lets callers list, read, create, update and delete clinic database entries.
    /// </summary>
    public interface IOpusDatabaseAPI
    {
        OpusDatabase[] GetAllDatabases();

        OpusDatabase GetDatabaseById(Guid id);

        void PostDatabase(OpusDatabase pOpusDatabase);

        /// <summary>
        /// Updates are sent as a diff, not as a whole record. The updated database is returned.
        /// </summary>
        OpusDatabase PutDatabase(OpusDatabaseDiff opusDatabaseDiff);

        void DeleteDatabase(Guid pOpusDatabaseID);
    }
}
