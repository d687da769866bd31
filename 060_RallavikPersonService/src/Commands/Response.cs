/*
 * Wraps the outcome of a REST call or a local failure. Each constructor fixes ResponseType and
 * fills only its own fields: authorization data, parsed persons, or an error message with an
 * optional DPoP nonce.
 */
using RestSharp;
using System;
using System.Collections.Generic;
using System.Net;

namespace Rallavik.PersonService.Commands
{
    public class Response
    {
        public ResponseType ResponseType;
        public string ErrorMessage;
        public List<PSPerson> Persons = new List<PSPerson>();
        public string DPoPNonce;
        public HttpStatusCode StatusCode { get; set; }
        public PSAuthorize AuthorizeData { get; set; }

        public Response()
        {
        }

        /// <summary>
        /// Sets no ErrorMessage and leaves Persons empty.
        /// </summary>
        public Response(IRestResponse response, PSAuthorize data)
        {
            ResponseType = ResponseType.AuthorizeResponse;
            StatusCode = response.StatusCode;
            AuthorizeData = data;
        }

        /// <summary>
        /// Header names are compared case-insensitively and the first match wins. Returns "" when
        /// no such header exists.
        /// </summary>
        private string GetDPopNonce(IRestResponse response)
        {
            foreach(var header in response.Headers)
            {
                if(header.Name.ToLower() == "dpop-nonce")
                {
                    return Convert.ToString(header.Value);
                }
            }

            return "";
        }

        /// <summary>
        /// DPoPNonce is read only on a 400 status and stays null for any other status.
        /// </summary>
        public Response(IRestResponse response)
        {
            ResponseType = ResponseType.ErrorResponse;
            StatusCode = response.StatusCode;

            if(response.StatusCode == HttpStatusCode.BadRequest)
            {
                DPoPNonce = GetDPopNonce(response);
            }            

            // A transport exception's message takes precedence over the HTTP status description.
            if (response.ErrorException != null)
            {
                ErrorMessage = response.ErrorException.Message;
                return;
            }

            ErrorMessage = response.StatusDescription;
        }

        public Response(IRestResponse response, dynamic json, ApiAccessType apiAccessType)
        {
            ResponseType = ResponseType.PersonResponse;
            StatusCode = response.StatusCode;
            // Parsing is delegated to Person, and the access type determines how the JSON is read.
            Persons.AddRange(new Person().GetPersonsFromJson(json, apiAccessType));
        }

        /// <summary>
        /// Used for failures with no HTTP response; it reports BadRequest even though no request
        /// was answered.
        /// </summary>
        public Response(string errorMessage)
        {
            ResponseType = ResponseType.ErrorResponse;
            StatusCode = HttpStatusCode.BadRequest;
            ErrorMessage = errorMessage;
        }
    }
}
