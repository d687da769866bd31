/*
 * Repository contract that reads a DatabaseInformation record.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IDatabaseInformationRepository
    {
        DatabaseInformation GetDatabaseInformation();
    }
}
