/*
 * Client for the application web API, built on WebApiClientBase. It posts account activations,
 * puts new accounts with their credentials in the query string, and pings by reading a boolean
 * from the activation endpoint.
 */
using System;
using System.Reflection;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
    public sealed class ApplicationClient : WebApiClientBase
    {
        /// <summary>
        /// One logger is shared by every instance, keyed to this type, and handed to the base class
        /// through the Logger override.
        /// </summary>
        private static readonly ILog _Logger = LogManager.GetLogger(MethodInfo.GetCurrentMethod().DeclaringType);

        public ApplicationClient(Uri pServiceUri) : base(pServiceUri)
        {
        }

        public void ActivateAccount(AccountActivation accountActivation)
        {
            Post("AccountActivation", accountActivation);
        }

        public bool Ping()
        {
            // The ping result is the boolean the service returns for a GET on the activation path.
            var singUpUri = Get<bool>("AccountActivation");

            return singUpUri;
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }

        /// <summary>
        /// The password travels as the "id" query parameter and the account as the PUT body. A null
        /// password, user name or machine name is sent as an empty value.
        /// </summary>
        public void CreateAccount(Account account, string password, string userName, string machineName)
        {
            // Values are escaped into the query string, so characters such as '&' or '=' in them
            // stay part of their parameter.
            var uri = $"CreateAccount?id={Uri.EscapeDataString(password ?? string.Empty)}" +
                      $"&hostname={Uri.EscapeDataString(machineName ?? string.Empty)}" +
                      $"&userName={Uri.EscapeDataString(userName ?? string.Empty)}";
            Put(uri, account);
        }
    }
}
