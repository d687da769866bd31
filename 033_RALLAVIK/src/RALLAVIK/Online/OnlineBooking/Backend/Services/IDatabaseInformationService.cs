using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    /// <summary>
    /// Service responsible for providing information about the database.
    /// </summary>
    public interface IDatabaseInformationService
    {
        /// <summary>
        /// Gets the database information.
        /// </summary>
        /// <returns>The <see cref="DatabaseInformation"/>.</returns>
        DatabaseInformation GetDatabaseInformation();
    }
}
