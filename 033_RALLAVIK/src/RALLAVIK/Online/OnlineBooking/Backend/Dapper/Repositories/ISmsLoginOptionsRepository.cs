using Dapper;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    /// <summary>
    /// Reads SMS login options by personal identification.
    /// </summary>
    public interface ISmsLoginOptionsRepository
    {
        /// <summary>
        /// Finds SMS login options by <see cref="PersonalIdentification"/> of the patient.
        /// </summary>
        /// <param name="id">The <see cref="PersonalIdentification"/> of the patient.</param>
        /// <returns>The <see cref="SmsLoginOptions"/> with provided id. Null if not found.</returns>
        SmsLoginOptions FindById(PersonalIdentification id);
    }
}
