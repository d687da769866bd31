using System;
using System.Net;
using System.Net.Sockets;
using System.Security;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;

using OPUS.General;
using OPUS.Global;


namespace OPUS.WebService
{
    /// <summary>
    /// SOAP proxy base that refuses construction without a login and sends credentials and database
    /// headers with every request.
    /// </summary>
    public class BaseWS : System.Web.Services.Protocols.SoapHttpClientProtocol
    {
        #region Fields
        // Name of the web service (from Web reference)
        protected String webService = "";
        #endregion

        /// <summary>
        /// Constructor.
        /// Initiate the proxy.
        /// </summary>
        public BaseWS()
        {
            // Check if user is logged in
            if (OpusGlobal.Instance().LoginInfo == null)
            {
                // Checked once at construction; a logout afterwards makes GetWebRequest fail on
                // the null LoginInfo.
                throw new VerificationException("You are not logged in.");
            }

            // Set the UserAgent (appears in the http log-file)
            this.UserAgent = "OPUSDental";

            // Set time-out to 15 minutes (normally 100 seconds)
            this.Timeout = 900000;
        }

        /// <summary>
        /// Set the network credential
        /// </summary>
        private void SetNetworkCredential()
        {
            // Create the network credential (from the login data)
            NetworkCredential nc = new NetworkCredential(GetUserName(
                OpusGlobal.Instance().LoginInfo.UserName), OpusGlobal.Instance().LoginInfo.Password, OpusGlobal.Instance().LoginInfo.Domain);

            // Set the credentials
            Credentials = nc;
        }

        /// <summary>
        /// Set the network credentials
        /// </summary>
        protected override WebRequest GetWebRequest(Uri uri)
        {
            // Credentials are rebuilt for every request so a changed login is picked up without a
            // new proxy.
            SetNetworkCredential();

            WebRequest webRequest = base.GetWebRequest(uri);

            // The full user name is sent here, including any part after the colon that GetUserName
            // strips for the credential.
            webRequest.Headers.Set("UserName", OpusGlobal.Instance().LoginInfo.UserName);
            webRequest.Headers.Set("DataBaseServer", OpusGlobal.Instance().LoginInfo.DbServer);
            webRequest.Headers.Set("DataBase", OpusGlobal.Instance().LoginInfo.DataBase);

            return webRequest;
        }

        /// <summary>
        /// Remove domain
        /// </summary>
        private string GetUserName(string userName)
        {
            // Only the first colon counts: "bob:ACME" gives "bob", and a name without a colon is
            // returned unchanged. A null name throws.
            if (userName.IndexOf(":") < 0)
            {
                return userName;
            }
            else
            {
                return userName.Substring(0, userName.IndexOf(":"));
            }
        }
    }
}
