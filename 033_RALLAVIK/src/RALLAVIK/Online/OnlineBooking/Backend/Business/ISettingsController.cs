/*
 * Contract that checks the database against a minimum version and reads the general settings.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Business {
    public interface ISettingsController {
        bool CheckDatabaseVersion(Version minimumVersion);

        DatabaseInformation GetGeneralSettings();
    }
}
