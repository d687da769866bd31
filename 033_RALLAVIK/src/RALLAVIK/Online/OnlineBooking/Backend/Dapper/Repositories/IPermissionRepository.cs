using Dapper;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Entities;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    /// <summary>
    /// Checks licensing and permission data for online booking features.
    /// </summary>
    public interface IPermissionRepository
    {
        /// <summary>
        /// Checks if ARRIVALREGISTRATION license for online booking exists
        /// </summary>
        /// <returns>True if exists, else false</returns>
        bool ArrivalRegistrationLicenseExists();
    }
}
