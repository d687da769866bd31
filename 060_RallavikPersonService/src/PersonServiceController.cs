/*
 * Fetches person records from a remote API, refreshing a cached access token first when needed.
 * The constructor parses a JSON settings string into static fields, so all instances share the
 * latest settings and the cached AuthorizeData. GetPerson and Search call GetToken when the token
 * is missing or expired, then build the URL from the access level read from the token.
 */
using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using Rallavik.PersonService.Commands;
using Rallavik.PersonService.Helpers;

namespace Rallavik.PersonService
{
    public class PersonServiceController
    {
        public static bool IsLogToFile = false;
        public static string LogFileName = @"C:\OpusLogFiles\PersonService.txt";

        /// <summary>
        /// Holds the cached token for every instance; it stays null until GetToken first succeeds.
        /// </summary>
        public static PSAuthorize AuthorizeData;
        private static string _url { get; set; }
        private static string _healthId { get; set; }
        private static string _audience { get; set; }
        private static string _authorizationUrl { get; set; }
        private static string _clientId { get; set; }
        private static string _kid { get; set; }
        private static string _rsaPrivateKey { get; set; }
        private static string _scopes { get; set; }
        private static ApiAccessType _apiAccessType { get; set; }

        public PersonServiceController(string url, string healthId)
        {
            _url = url;
            _healthId = healthId;
            // healthId must be a JSON object with authority, clientId, rsaPrivateKey, scopes and
            // privateJwk. The token endpoint is the authority followed by /connect/token.
            dynamic healthIdJson = JsonConvert.DeserializeObject<dynamic>(healthId);
            _audience = Convert.ToString(healthIdJson["authority"]);
            _authorizationUrl = _audience + "/connect/token";
            _clientId = Convert.ToString(healthIdJson["clientId"]);
            _rsaPrivateKey = Convert.ToString(healthIdJson["rsaPrivateKey"]);
            _scopes = Convert.ToString(healthIdJson["scopes"]);

            // Convert.ToString turns privateJwk into JSON text, which is parsed again to read its
            // kid.
            var privateJwk = JsonConvert.DeserializeObject<dynamic>(Convert.ToString(healthIdJson["privateJwk"]));
            _kid = Convert.ToString(privateJwk["kid"]);
        }

        public Response GetPerson(string patientSSN)
        {
            if (!IsTokenValid())
            {
                GetToken(out Response response);
                // A non-null response means the token request failed, and it is returned in place
                // of the person lookup.
                if (response != null)
                    return response;
            }

            string url = GetUrl("person/get-by-nin");
            PersonHandler.DpopProofFactory input = new PersonHandler.DpopProofFactory(_rsaPrivateKey);
            PersonHandler personHandler = new PersonHandler();
            return personHandler.Handle(input, url, _clientId, patientSSN, null, null, null, "", _apiAccessType);
        }

        public Response Search(string firstName, string lastName, string birthDate)
        {
            if (!IsTokenValid())
            {
                GetToken(out Response response);
                if (response != null)
                    return response;
            }

            var url = GetUrl("search/person");
            var input = new PersonHandler.DpopProofFactory(_rsaPrivateKey);
            var personHandler = new PersonHandler();
            // Unlike GetPerson, the identity number is null here and the name and birth date
            // fields carry the query.
            return personHandler.Handle(input, url, _clientId, null, firstName, lastName, birthDate, "", _apiAccessType);
        }

        public Response GetPersons(List<string> guardianSSNList)
        {
            var patientSSN = guardianSSNList[0];
            return GetPerson(patientSSN);
        }

        private string GetUrl(string requestType)
        {
            // _apiAccessType is None until a token has been read, which selects the restricted
            // path.
            var environment = ApiHelper.GetApiSubdirectory(_apiAccessType);
            var informationParts = new List<string>() { "Birth", "Death",
                "FamilyRelation", "Name", "NorwegianIdentificationNumber",
                "ResidentialAddress",
                "AddressProtection", "CommonContactRegisterInformation",
                "Citizenship", "ResidencePermit", "PresentAddress", "ParentalResponsibility"};

            // Each part becomes its own query parameter, e.g. Birth and Death give
            // informationParts=Birth&informationParts=Death.
            var informationPartsUrl = "informationParts=" + string.Join("&informationParts=", informationParts);
            var includeHistoryUrl = "&includeHistory=false";
            return $"{_url}{environment}{requestType}?{informationPartsUrl}{includeHistoryUrl}";
        }

        private bool IsTokenValid()
        {
            if (AuthorizeData == null)
                return false;

            // A stored expiry at or before now counts as invalid, so the token is fetched again.
            if (AuthorizeData.ExpiryTime <= DateTime.Now)
                return false;

            return true;
        }

        private void GetToken(out Response requestResponse)
        {
            // The time is taken before the request, so the computed expiry falls early rather than
            // late.
            var requestTime = DateTime.Now;
            requestResponse = null;
            var input = new Authorize.Input(_audience, _clientId, _kid, _rsaPrivateKey);
            var authorize = new Authorize();
            var response = authorize.Handle(input, _authorizationUrl, _clientId, null, null, null, null, _scopes, _apiAccessType);
            if (response.ResponseType != ResponseType.AuthorizeResponse)
            {
                requestResponse = response;
                return;
            }

            // Expiry is set 15 seconds before the lifetime ends: an Expires_in of 3600 gives
            // requestTime plus 3585 seconds.
            var expiryTime = requestTime.AddSeconds(Convert.ToInt16(response.AuthorizeData.Expires_in) - 15);
            AuthorizeData = response.AuthorizeData;
            AuthorizeData.ExpiryTime = expiryTime;
            // The new token's scope claim sets the access level that GetUrl uses.
            _apiAccessType = ApiHelper.GetAccessTypeFromToken(response.AuthorizeData.Access_token);
        }


    }
}
