/*
 * Compares the running assembly's version with the minimum backend version reported by the account
 * service, and stops with a CoreException when the assembly is older. CheckBackendVersion first
 * calls GetAdministrationSettings, which stores the fetched settings in a field. It then reads the
 * minimum from that field, so the two steps must run in that order.
 */
using System;
using System.Reflection;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    public class BackendExpert
    {
        #region Fields

	    static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        private readonly IAccountService _accountService;

        /// <summary>
        /// Client version.
        /// </summary>
        public static Version BackendVersion { get { return Assembly.GetExecutingAssembly().GetName().Version; } }

        #endregion
        
        #region Constructors

		public BackendExpert(IAccountService accountService)
        { 
            if(accountService == null)
                throw new ArgumentNullException("accountService");

            _accountService = accountService;
        }
        #endregion

        #region Method checking version
        public void CheckBackendVersion()
		{
            GetAdministrationSettings();

		    // The Version constructor throws if the reported string is null or is not a valid
		    // version.
		    var minimumRequiredBackendVersion = new Version(_administrationSettings.MinimalBackendVersion);

	        if (minimumRequiredBackendVersion <= BackendVersion)
	            return;

            // Minimum version of web service
            // This backend
            var message = string.Format("Minimal version required to run against Rallavik Online is {0}. This version is {1}.",
                minimumRequiredBackendVersion, BackendVersion);
            Logger.Fatal(message);
		    throw new CoreException(message);
		}
        #endregion

        #region Private methods

        private AdministrationSettings _administrationSettings;

        /// <summary>
        /// Retrive minimum supported version information.
        /// </summary>
        void GetAdministrationSettings()
        {
            Logger.Info("Retriving minimal version information");
            _administrationSettings = _accountService.GetAdministrationSettings(BackendVersion.ToString().Replace('.','_'));
            Logger.InfoFormat("Minimal Rallavik version for this backend client: {0}", _administrationSettings.MinimalRallavikVersion);
            Logger.InfoFormat("Backend client version: {0}", BackendVersion);
        }

        #endregion


    }
}
