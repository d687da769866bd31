// PrivilixData's person-register client over Persontjenesten. Its HelseID token comes through 060's Authorize handler
// (the same exchange as 060's controller, at the AuthorizationURL of the ExternalService settings); its person requests
// go through PersonHandler and BaseHandler. The national service itself is outside: URL points it at a host.
using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Rallavik.Privilix.Commands;
using Rallavik.PersonService;
using PS = Rallavik.PersonService.Commands;

namespace Rallavik.Privilix
{
    public class PersonServiceController
    {
        public static PSAuthorize AuthorizeData;
        private readonly string _url;
        private readonly string _authorizationUrl;
        private readonly string _audience;
        private readonly string _clientId;
        private readonly string _kid;
        private readonly string _rsaPrivateKey;
        private readonly string _scopes;
        private ApiAccessType _apiAccessType;

        // The parts the person mapping reads: 060's list and the guardianships (PSPersonV3.ParseGuardianship).
        private static readonly string[] InformationParts = { "Birth", "Death", "FamilyRelation", "Name",
            "NorwegianIdentificationNumber", "ResidentialAddress", "AddressProtection", "CommonContactRegisterInformation",
            "Citizenship", "ResidencePermit", "PresentAddress", "ParentalResponsibility", "GuardianshipOrFuturePowerOfAttorney" };

        /// <summary>
        /// helseId is the JSON of the HelseID client (authority, clientId, rsaPrivateKey, scopes, privateJwk), as 060
        /// reads it; the token is asked for at authorizationUrl.
        /// </summary>
        public PersonServiceController(string url, string authorizationUrl, string helseId)
        {
            _url = url;
            _authorizationUrl = authorizationUrl;
            dynamic healthIdJson = JsonConvert.DeserializeObject<dynamic>(helseId);
            _audience = Convert.ToString(healthIdJson["authority"]);
            _clientId = Convert.ToString(healthIdJson["clientId"]);
            _rsaPrivateKey = Convert.ToString(healthIdJson["rsaPrivateKey"]);
            _scopes = Convert.ToString(healthIdJson["scopes"]);
            var privateJwk = JsonConvert.DeserializeObject<dynamic>(Convert.ToString(healthIdJson["privateJwk"]));
            _kid = Convert.ToString(privateJwk["kid"]);
        }

        /// <summary>Persons by identity number: one request for the whole list.</summary>
        public Response GetPersons(List<string> ssnList)
        {
            return Send("person/get-by-nin", ssnList.Select(s => new KeyValuePair<string, string>("nin", s)), false);
        }

        /// <summary>One page of the ids of the persons registered in an area, from startIndex on.</summary>
        public Response GetPersonsFromArea(string area, int startIndex)
        {
            return Send("search/person-ids",
                new[] { new KeyValuePair<string, string>("area", area), new KeyValuePair<string, string>("startIndex", startIndex.ToString()) }, true);
        }

        /// <summary>Persons by the ids an area search gave: one request for the whole list.</summary>
        public Response GetBulkPersons(List<Guid> personIds)
        {
            return Send("person/get-by-id", personIds.Select(id => new KeyValuePair<string, string>("id", id.ToString())), false);
        }

        private Response Send(string requestType, IEnumerable<KeyValuePair<string, string>> parameters, bool idsReply)
        {
            if (AuthorizeData == null || AuthorizeData.ExpiryTime <= DateTime.Now)
            {
                string error = GetToken();
                if (error != null)
                    return new Response(error);
            }
            string url = _url + Rallavik.PersonService.Helpers.ApiHelper.GetApiSubdirectory(_apiAccessType) + requestType;
            if (!idsReply)
                url += "?informationParts=" + string.Join("&informationParts=", InformationParts) + "&includeHistory=false";
            return new PersonHandler().Handle(new PersonHandler.PersonFunctions(_rsaPrivateKey), url, AuthorizeData.Access_token, parameters, idsReply, _apiAccessType);
        }

        /// <summary>Null when a token was had; else the token endpoint's error.</summary>
        private string GetToken()
        {
            var requestTime = DateTime.Now;
            var input = new PS.Authorize.Input(_audience, _clientId, _kid, _rsaPrivateKey);
            var response = new PS.Authorize().Handle(input, _authorizationUrl, _clientId, null, null, null, null, _scopes, ApiAccessType.None);
            if (response.ResponseType != ResponseType.AuthorizeResponse)
                return response.ErrorMessage;

            // Renewed 15 seconds before it runs out, as 060 does.
            AuthorizeData = new PSAuthorize
            {
                Access_token = response.AuthorizeData.Access_token,
                Token_type = response.AuthorizeData.Token_type,
                Expires_in = response.AuthorizeData.Expires_in,
                Scope = response.AuthorizeData.Scope,
                ExpiryTime = requestTime.AddSeconds(Convert.ToInt32(response.AuthorizeData.Expires_in) - 15)
            };
            _apiAccessType = Rallavik.PersonService.Helpers.ApiHelper.GetAccessTypeFromToken(AuthorizeData.Access_token);
            return null;
        }
    }
}
