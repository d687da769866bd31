/*
 * Sends logo and profile picture bytes to a web API under a subdomain path segment, and deletes a
 * profile picture by path, each with a single POST or DELETE through the base client.
 */
using System;
using System.Reflection;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.Infrastructure.Proxies;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies
{
    public sealed class LogoClient : WebApiClientBase
    {
        private static readonly ILog _Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

        public LogoClient(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken)
        {
        }

        protected override ILog Logger
        {
            get { return _Logger; }
        }

        public void UploadLogo(string subdomain, byte[] fileContents)
        {
            Post("Logo/" + subdomain, fileContents);
        }

        public void UploadProfilePic(string subdomain, byte[] fileContents)
        {
            Post("ProfilePicture/" + subdomain, fileContents);
        }

        public void DeleteProfilePic(string path)
        {
            // path is appended after ProfilePicture/, the same route form that UploadProfilePic
            // builds from a subdomain.
            Delete("ProfilePicture/" + path);
        }
    }
}
