/*
 * Uploads logo and profile picture bytes for a subdomain, and deletes profile pictures, through
 * the authenticated web API.
 */
using System;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Logging;


namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
	public sealed class LogoClient : AuthenticatedWebApiClientBase
	{
		private static readonly ILog _Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

		public LogoClient(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken) { }

		protected override ILog Logger
		{
			get { return _Logger; }
		}

		public void UploadLogo(string subdomain, byte[] fileContents)
		{
			// The subdomain becomes an unescaped path segment, and the raw bytes are the POST
			// body.
			Post<byte[]>("Logo/" + subdomain, fileContents);
		}

		public void UploadProfilePic(string subdomain, byte[] fileContents)
		{
			Post<byte[]>("ProfilePicture/" + subdomain, fileContents);
		}

		public void DeleteProfilePic(string path)
		{
			// Unlike the uploads, deletion takes a path rather than a subdomain, and that path is
			// appended after ProfilePicture/.
			Delete("ProfilePicture/" + path);
		}
	}
}
