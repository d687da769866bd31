/*
 * Reports general database settings (culture, version and license data) and checks whether the
 * database version meets a required minimum. Each call creates its own DACs.
 */
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Model;
using System;


namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class SettingsController : BaseController, ISettingsController
    {
        public SettingsController(ConnectionString connectionString)
            : base(connectionString)
        {
        }

        public DatabaseInformation GetGeneralSettings()
        {
            DatabaseInformation dbInfo = new DatabaseInformation();
            DatabaseCompatibilityDAC databaseDAC = new DatabaseCompatibilityDAC(base.ConnectionString);
            LicenseDAC licenseDAC = new LicenseDAC(base.ConnectionString);

            dbInfo.DatabaseCulture = databaseDAC.GetDatabaseCulture();
            dbInfo.DatabaseVersion = databaseDAC.GetDatabaseVersion();
            dbInfo.License = licenseDAC.GetLicenseData();

            return dbInfo;
        }

        public bool CheckDatabaseVersion(Version minimumVersion)
        {
            DatabaseCompatibilityDAC databaseDAC = new DatabaseCompatibilityDAC(base.ConnectionString);

            // True when the database version is equal to or newer than the minimum: 5.2 or 5.1
            // against a minimum of 5.1 gives true, and 5.0 gives false.
            return databaseDAC.GetDatabaseVersion().CompareTo(minimumVersion) >= 0;
        }
    }
}
