using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Backend.Services;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace Rallavik.Online.OnlineBooking.Backend.Handlers
{
	public class AuthenticationHandler : IAuthenticationHandler
	{
		/// <summary>
		/// The logger is keyed to the declaring type, so every entry from this class carries the
		/// same source name.
		/// </summary>
		private static readonly ILog Logger = LogManager.GetLogger(MethodInfo.GetCurrentMethod().DeclaringType);
		/// <summary>
		/// This is a lazy ordering over the last list passed in, so it is re-sorted each time
		/// FindValidCertificate walks it.
		/// </summary>
		private IOrderedEnumerable<PrivateCertificate> _certificates;

		/// <summary>
		/// This loads the service configuration and its certificates up front, so a new handler can
		/// search for a certificate straight away.
		/// </summary>
		public AuthenticationHandler()
		{
			var configHandler = new ConfigurationHandler();
			configHandler.LoadConfiguration(null);
			RefreshCertificates(configHandler.ServiceConfiguration.Certificates.Cast<CertificateConfiguration>().ToArray());

			var backendAuthenticationService = new BackendAuthenticationService(configHandler);
			ClientAuthentication = backendAuthenticationService;
		}

		public AuthenticationHandler(IBackendAuthenticationService backendAuthenticationService)
		{
			ClientAuthentication = backendAuthenticationService;
		}

		public IBackendAuthenticationService ClientAuthentication { get; }

		/// <summary>
		/// Certificates are tried from the soonest expiry onward, and the first one that yields a
		/// token stays set on ClientAuthentication.
		/// </summary>
		public void FindValidCertificate()
		{
			if (_certificates != null)
			{
				// Find Valid Certificate 

				foreach (var certificate in _certificates)
				{
					// Continue searching for certificates if validate-token still fails.
					ClientAuthentication.Certificate = certificate;
					// Only a non-null token counts as success here; the token's validity is not
					// checked.
					ClientAuthentication.Token = ClientAuthentication.RetrieveSecurityToken();
					//We don't check the validity when we request a token
					if (ClientAuthentication.Token != null)
					{
						Logger.Info("Found valid certificate:" + certificate.Subject, "FindValidCertificate");
						return;
					}
				}
			}

			// This is also reached when no certificates were ever loaded or none yielded a token;
			// in that case the last one tried stays assigned.
			Logger.Info("Unable to find valid certificate for authentication!", "FindValidCertificate");
		}

		/// <summary>
		/// Refreshes the localy stored certificates used for authentication with Rallavik Online.
		/// </summary>
		/// <param name="certificates">The certificates from the database.</param>
		public void RefreshCertificates(IEnumerable<PrivateCertificate> certificates)
		{
			// Because of OrderBy, a null sequence throws here, while an empty one leaves nothing
			// to try.
			_certificates = certificates.OrderBy(c => c.ExpirationDate);
		}

		/// <summary>
		///     Refreshes the locally stored certificates used for authentication with Rallavik Online.
		/// </summary>
		/// <param name="certificateConfigurations">The certificate configurations.</param>
		public void RefreshCertificates(CertificateConfiguration[] certificateConfigurations)
		{
			var certificates = new List<PrivateCertificate>();

			foreach (var config in certificateConfigurations)
			{
				// A certificate that fails to decode or open is logged and skipped, so one bad
				// entry cannot stop the others from loading.
				try
				{
					var raw = Convert.FromBase64String(config.RawCertificate);
					certificates.Add(new PrivateCertificate(raw, config.Password));
				}
				catch (Exception ex)
				{
					// The log gives the configured path even though the certificate was read from
					// its Base64 text.
					Logger.Warn("Could not load certificate from path: " + config.CertificatePath, ex, "RefreshCertificates");
				}
			}

			RefreshCertificates(certificates);
		}
	}
}
