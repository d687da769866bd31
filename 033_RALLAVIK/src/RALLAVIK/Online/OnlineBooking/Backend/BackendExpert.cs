/*
 * Checks that this backend build is new enough. It asks the account service for administration
 * settings, keyed by this assembly's version, and compares the required minimum with the running
 * assembly version. If the assembly is older, it logs a fatal message and throws CoreException.
 */
using System;
using System.Reflection;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend
{
    public class BackendExpert
    {
        private static readonly ILog Logger =
            LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        private readonly IAccountService _accountService;
        private AdministrationSettings _administrationSettings;

        public BackendExpert(IAccountService accountService)
        {
            _accountService = accountService ??
                              throw new ArgumentNullException(nameof(accountService));
        }

        public void CheckBackendVersion()
        {
            GetAdministrationSettings();

            var minimalVersion = new Version(_administrationSettings.MinimalBackendVersion);

            if (minimalVersion <= BackendVersion)
                return;

            var text = string.Format(
                "Minimal version required to run against Rallavik Online is {0}. This version is {1}.",
                minimalVersion, BackendVersion);

            Logger.Fatal(text, MethodBase.GetCurrentMethod().Name);
            throw new CoreException(text);
        }

        public static Version BackendVersion => Assembly.GetExecutingAssembly().GetName().Version;

        // Methods
        private void GetAdministrationSettings()
        {
            Logger.Info(
                "Retriving minimal version information",
                MethodBase.GetCurrentMethod().Name);

            _administrationSettings =
                _accountService.GetAdministrationSettings(BackendVersion.ToString().Replace(
                    '.', '_'));

            Logger.InfoFormat("Minimal Rallavik version for this backend client: {0}",
                _administrationSettings.MinimalRallavikVersion, MethodBase.GetCurrentMethod().Name);

            Logger.InfoFormat("Backend client version: {0}", BackendVersion,
                MethodBase.GetCurrentMethod().Name);
        }
    }
}
