/*
 * Exchanges a certificate-signed SAML assertion for an OAuth2 access token at the namespace's
 * access control endpoint. RetrieveSecurityToken drives the flow: it reuses the cached
 * _currentToken while enough time remains. Otherwise CreateSamlToken builds an assertion through
 * SamlTokenHelper and keeps it in Token, and GetOAuth2ResponseFromAcs posts it and parses the JSON
 * reply. The cached token is the only state carried between calls, and it is reset to null when
 * the request raises a WebException.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Net;
using System.Text;
using Rallavik.Online.Infrastructure.Authentication;

// ReSharper disable CheckNamespace

namespace Rallavik.Online.Infrastructure.Azure.ACS.Authentication
{
    public sealed class ACSAuthenticator : IBackendAuthenticationService
    {
        private static readonly Logging.ILog Logger = Logging.LogManager.GetLogger(
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        private readonly Uri _realm;
        private readonly string _serviceBusNamespace;
        /// <summary>
        /// Last access token obtained; RetrieveSecurityToken reuses it and sets it back to null
        /// after a failed request.
        /// </summary>
        private string _currentToken;

        public ACSAuthenticator(Uri pRealm, string pServiceBusNamespace)
            : this(pRealm, pServiceBusNamespace, null)
        {
        }

        public ACSAuthenticator(Uri pRealm, string pServiceBusNamespace, PrivateCertificate certificate)
        {
            _realm = pRealm;
            _serviceBusNamespace = pServiceBusNamespace.ToLowerInvariant();
            Certificate = certificate;
        }

        public PrivateCertificate Certificate { get; set; }

        public string CreateSamlToken()
        {
            // The assertion's audience is the bare access control host, without the /v2/OAuth2-13
            // path that the token request is posted to.
            Uri pUri = new Uri(string.Format(CultureInfo.InvariantCulture, "https://{0}.{1}",
                _serviceBusNamespace + "-sb", "accesscontrol.windows.net"));
            // Besides being returned, the assertion is kept in Token, overwriting any earlier
            // value.
            Token = SamlTokenHelper.CreateSamlToken(Certificate, pUri);
            return Token;
        }

        public Guid AccountId
        {
            get { throw new NotImplementedException(); }
            set { throw new NotImplementedException(); }
        }

        public string Token { get; set; }

        public string RetrieveSecurityToken()
        {
            // Do not re-authenticate if we have a valid token. It may not have expired yet.
            if (_currentToken != null && TokenValidator.GetSecondsToExpiration(_currentToken) > 120)
            {
                // Reuse only when more than 120 seconds remain: 121 reuses the token, while
                // exactly 120 forces a new request.
                return _currentToken;
            }

            // Without a certificate no assertion can be signed, so the method returns null and
            // leaves the cached token as it was.
            if (Certificate == null)
            {
                return null;
            }
            string pSamlToken = CreateSamlToken();
            Dictionary<string, string> pRequestParameters = new Dictionary<string, string>();
            pRequestParameters[OAuth2Constants.Scope] = this._realm.ToString();
            // Grant type for the SAML 2.0 bearer assertion flow; the assertion itself travels in
            // the assertion form field.
            pRequestParameters[OAuth2Constants.GrantType] = "urn:oasis:names:tc:SAML:2.0:assertion";
            pRequestParameters[OAuth2Constants.Assertion] = pSamlToken;
            Dictionary<string, string> pOAuthTokenResponse = this.GetOAuth2ResponseFromAcs(pRequestParameters);
            // A null response from a failed request clears the cache, so the next call tries
            // again.
            _currentToken = pOAuthTokenResponse == null ? null : pOAuthTokenResponse["access_token"];
            return _currentToken;
        }

        /// <summary>
        /// Not implemented.
        /// </summary>
        public string RetrieveSecurityToken(string serviceUri)
        {
            throw new NotImplementedException("RetrieveSecurityToken");
        }

        private Dictionary<string, string> GetOAuth2ResponseFromAcs(Dictionary<string, string> requestParameters)
        {
            string requestText = "";
            try
            {
                WebRequest pWebRequest = WebRequest.Create(new Uri(string.Format(CultureInfo.InvariantCulture,
                    "https://{0}.{1}/v2/OAuth2-13", _serviceBusNamespace + "-sb", "accesscontrol.windows.net")));

                pWebRequest.AuthenticationLevel = System.Net.Security.AuthenticationLevel.None;
                pWebRequest.ContentType = OAuth2Constants.ContentTypes.UrlEncoded;
                pWebRequest.Method = WebRequestMethods.Http.Post;
                // ContentLength counts characters; it matches the byte count because the writer
                // below encodes as ASCII.
                requestText = requestParameters.Encode();
                pWebRequest.ContentLength = requestText.Length;
                StreamWriter writeStream = new StreamWriter(pWebRequest.GetRequestStream(), Encoding.ASCII);
                writeStream.Write(requestText);
                // Closing the writer closes the request stream, which has to happen before
                // GetResponse sends the request.
                writeStream.Close();
                Dictionary<string, string> oauth2TokenParameters = new Dictionary<string, string>();
                // The as cast yields null for a non-HTTP response, and the dictionary is then
                // returned empty.
                var webResponse = pWebRequest.GetResponse() as HttpWebResponse;
                if (webResponse != null)
                {
                    StreamReader readStream = new StreamReader(webResponse.GetResponseStream());

                    oauth2TokenParameters.DecodeFromJson(readStream.ReadToEnd());
                }
                return oauth2TokenParameters;
            }
            catch (WebException ex)
            {
                Logger.Warn("Error retrieving oauth response.", ex);
                string responseText = "";
                if (ex.Response != null)
                {
                    using (Stream receiveStream = ex.Response.GetResponseStream())
                    {
                        using (StreamReader readStream = new StreamReader(receiveStream, Encoding.ASCII))
                        {
                            responseText = readStream.ReadToEnd();
                        }
                    }

                    // A copy is logged, so the signed assertion can be replaced by [redacted]
                    // without altering the caller's dictionary.
                    var loggedParameters = new Dictionary<string, string>(requestParameters);
                    if (loggedParameters.ContainsKey(OAuth2Constants.Assertion))
                        loggedParameters[OAuth2Constants.Assertion] = "[redacted]";
                    var parameterValues = new List<string>();
                    parameterValues.AddRange(loggedParameters.Values);
                    string parametersText = string.Join("\r\n\r\n", parameterValues);
                    Logger.Warn("Details:\r\nRequest:\r\n" + loggedParameters.EncodeToJson() + "\r\nResponse:\r\n" + responseText + "\r\nParameters:" + parametersText + " ");
                }
                // Null tells RetrieveSecurityToken to clear its cached token.
                return null;
            }
        }
    }
}
