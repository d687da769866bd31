/*
 * Lists, adds and removes public certificates through the authenticated web API under the
 * Certificate route. A certificate to delete is identified by its thumbprint.
 */
using System;
using System.Collections.Generic;
using BELSAVEL.DesktopApplication.Configuration;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.OnlineBooking.Model;


namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
	public sealed class CertificateClient : AuthenticatedWebApiClientBase
	{
		private static readonly ILog _Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

		public CertificateClient(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken) { }

		public IEnumerable<PublicCertificate> GetCertificates()
		{
			// The result is the deserialized GET response as it arrives; nothing here turns a null
			// body into an empty sequence.
			return Get<IEnumerable<PublicCertificate>>("Certificate");
		}

		public void AddCertificate(PublicCertificate certificate)
		{
			Post("Certificate", certificate);
		}

		public void DeleteCertificate(string thumbprint)
		{
			// The thumbprint becomes an unescaped path segment, so thumbprint AB12 produces
			// Certificate/AB12.
			Delete("Certificate/" + thumbprint);
		}

		protected override ILog Logger
		{
			get { return _Logger; }
		}
	}
}
