/*
 * Keeps a process-wide copy of the flexibility settings current by polling the account backend.
 * The single instance is created lazily on first access to Instance. It sets up its own
 * authentication and AccountService, reads the settings once synchronously, then starts a timer
 * that repeats the read at the configured interval. Each successful read that finds a subdomain
 * raises OnFlexibilitySettingsRefreshed, and Dispose stops the timer.
 */
using System;
using System.Linq;
using System.Reflection;
using System.Threading;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Handlers;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public class CachedFlexibilitySettingsService : ICachedFlexibilitySettingsService, IDisposable
    {
        /// <summary>
        /// Read from configuration once per process. For example, a setting of 5 makes the timer
        /// first fire 5 minutes after construction and then every 5 minutes.
        /// </summary>
        private static readonly TimeSpan CheckFlexibilityInterval = TimeSpan.FromMinutes(OpusDesktopAppConfiguration.CheckFlexibilityIntervalInMinutes);
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        private readonly IAccountService _accountService;
        private readonly Timer _checkFlexibilitySettingsTimer;

        private CachedFlexibilitySettingsService()
        {
            var authenticationHandler = new AuthenticationHandler();
            authenticationHandler.FindValidCertificate();

            _accountService = new AccountService(authenticationHandler);

            // This first read runs before Instance can return, so no handler is subscribed yet; it
            // only fills FlexibilitySettings.
            CheckFlexibilitySettings(null);
            _checkFlexibilitySettingsTimer = new Timer(CheckFlexibilitySettings, null, CheckFlexibilityInterval, CheckFlexibilityInterval);
        }

        private static readonly Lazy<CachedFlexibilitySettingsService> _lazy = new Lazy<CachedFlexibilitySettingsService>(() => new CachedFlexibilitySettingsService());
        public static CachedFlexibilitySettingsService Instance => _lazy.Value;

        public FlexibilitySettings FlexibilitySettings { get; private set; }

        public event EventHandler<FlexibilitySettings> OnFlexibilitySettingsRefreshed;

        /// <summary>
        /// Takes the settings of the first subdomain returned; with no subdomains the previous
        /// value stays. Exceptions are logged and swallowed, so a failing backend call never
        /// escapes the timer callback.
        /// </summary>
        private void CheckFlexibilitySettings(object _)
        {
            Logger.Debug("Checking for changes to flexibility settings.");

            try
            {
                Subdomain[] domain = _accountService.GetSubdomains();
                if (domain.Any())
                {
                    FlexibilitySettings = domain.First().FlexibilitySettings;
                    OnFlexibilitySettingsRefreshed?.Invoke(this, FlexibilitySettings);
                }
            }
            catch (Exception ex)
            {
                Logger.Error("Error occured while checking flexibility settings.", ex);
            }
        }

        public void Dispose()
        {
            _checkFlexibilitySettingsTimer.Dispose();
        }
    }
}
