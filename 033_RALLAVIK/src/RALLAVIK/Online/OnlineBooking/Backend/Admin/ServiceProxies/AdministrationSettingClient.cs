/*
 * Reads AdministrationSettings from a web API with GET, either from the base route or from a route
 * with the backend version added as a path segment, for example AdministrationSetting/2.1.
 */
using System;
using System.Reflection;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.Infrastructure.Proxies;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies
{
    public sealed class AdministrationSettingClient : WebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public AdministrationSettingClient(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken)
        {
        }

        public AdministrationSettings GetAdministrationSettings()
        {
            return Get<AdministrationSettings>("AdministrationSetting");
        }

        public AdministrationSettings GetAdministrationSettings(string backendVersion)
        {
            // backendVersion is inserted as is; a null value formats as empty, giving the route
            // AdministrationSetting/.
            return Get<AdministrationSettings>(string.Format("AdministrationSetting/{0}",backendVersion));
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }
    }
}
