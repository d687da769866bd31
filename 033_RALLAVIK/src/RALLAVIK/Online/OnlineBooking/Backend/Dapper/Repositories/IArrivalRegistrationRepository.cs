/*
 * Repository that reads the message settings for a culture as separate internal and external
 * lists, and saves registration settings.
 */
using Rallavik.Online.OnlineBooking.Model.ArrivalRegistration;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IArrivalRegistrationRepository
    {
        (List<Setting> internalSettings, List<Setting> externalSettings) GetMessageSettings(string culture);

        void UpdateRegistrationSettings(IEnumerable<Setting> settings);
    }
}
