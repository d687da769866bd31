/*
 * Reads administration settings from the authenticated web API, either from the plain route or
 * from one addressed by a backend version string. Both calls carry the security token given at
 * construction through the base client.
 */
using System;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;


namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
	public sealed class AdministrationSettingClient : AuthenticatedWebApiClientBase
	{
		private static readonly ILog _Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

		public AdministrationSettingClient(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken) { }

		public AdministrationSettings GetAdministrationSettings()
		{
			return Get<AdministrationSettings>("AdministrationSetting");
		}
		
		/// <summary>
		/// The version is inserted as a path segment without encoding, so "2.1" requests
		/// AdministrationSetting/2.1.
		/// </summary>
		public AdministrationSettings GetAdministrationSettings(string backendVersion)
		{
			return Get<AdministrationSettings>(string.Format("AdministrationSetting/{0}", backendVersion));
		}

		protected override ILog Logger
		{
			get { return _Logger; }
		}
	}
}
