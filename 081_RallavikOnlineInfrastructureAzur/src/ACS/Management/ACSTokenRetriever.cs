/*
 * Gets an access token from the access control service using the OAuth2 client-credentials grant.
 * The constructor keeps the management identity name and key and derives the namespace's access
 * control address. RetrieveTokenFromACS then posts those credentials with the requested scope to
 * that address and returns the access_token field of the JSON reply. Every call makes a new
 * request, and no token is kept.
 */
using Microsoft.ServiceBus;
using System;
using System.Collections.Specialized;
using System.IO;
using System.Net;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Json;

namespace Rallavik.Online.Infrastructure.Azure.ACS.Management
{
    // Description:	Class that retrieves the ACS token from the OAuth2 endpoint.
    public class ACSTokenRetriever
    {
        private readonly string _ManagementServiceIdentityName;
        private readonly string _ManagementServiceIdentityKey;

        public ACSTokenRetriever(string pManagementServiceIdentityName,
                                 string pManagementServiceIdentityKey,
                                 string pNamespace)
        {
            _ManagementServiceIdentityName = pManagementServiceIdentityName;
            _ManagementServiceIdentityKey = pManagementServiceIdentityKey;
            ACSUri = ServiceBusEnvironment.CreateAccessControlUri(pNamespace);
        }

        //Address of the ACS Namespace
        public Uri ACSUri { get; }

        public string RetrieveTokenFromACS(string pManagementServiceUrl)
        {
            using (var wc = new WebClient())
            {
                wc.BaseAddress = ACSUri.ToString();
                var values = new NameValueCollection
                {
                    {"grant_type", "client_credentials"},
                    {"client_id", _ManagementServiceIdentityName},
                    {"client_secret", _ManagementServiceIdentityKey},
                    {"scope", pManagementServiceUrl}
                };

                // The pairs are sent form-encoded, the relative path is resolved against
                // BaseAddress, and an error status surfaces as a WebException.
                var responseBytes = wc.UploadValues("/v2/OAuth2-13", "POST", values);

                //Deserialize the Json response from ACS
                using (var ms = new MemoryStream(responseBytes))
                {
                    // Only access_token is mapped, so other reply fields are ignored and a reply
                    // without it returns null.
                    var dcjs = new DataContractJsonSerializer(typeof(OAuth2TokenResponse));
                    var response = (OAuth2TokenResponse)dcjs.ReadObject(ms);
                    return response.access_token;
                }
            }
        }

        [DataContract]
        private class OAuth2TokenResponse
        {
            [DataMember]
            public string access_token;
        }
    }
}
