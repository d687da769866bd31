/*
 * Sends either a token request or a person search with RestSharp and wraps the outcome in a
 * Response. Handle chooses the path from the request's runtime type: Authorize.Input goes through
 * a two-step DPoP nonce exchange, and every other type goes to person search. Person search uses
 * the access token held in PersonServiceController.AuthorizeData. Both paths end in Request, which
 * runs the call, can append the exchange to a log file, and deserializes a 2xx body according to
 * the request type.
 */
using System;
using System.Net;
using System.IO;
using Microsoft.CSharp;

using Newtonsoft.Json;
using RestSharp;

using Rallavik.PersonService.Helpers;

namespace Rallavik.PersonService.Commands
{
    public abstract class BaseHandler<TRequest> where TRequest : JsonFunctions
    {
        /// <summary>
        /// Used only as the label of each log entry.
        /// </summary>
        public string ResourceName { get; private set; }
        public BaseHandler(string resourceName)
        {
            ResourceName = resourceName;
        }

        public Response Handle(TRequest request, string baseUri, string clientId,
             string patientSSN, string firstName, string lastName, string birthDate, string scopes, ApiAccessType apiAccessType)
        {

            // This sets the TLS protocols for the whole process through ServicePointManager, not
            // only for this call, and it runs on every Handle call.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;

            if (request is Authorize.Input)
            {
                return GetTokenV3(request, baseUri, clientId, scopes);
            }

            return PersonSearchV3(request, baseUri, patientSSN, firstName, lastName, birthDate, apiAccessType);
        }
        /// <summary>
        /// The first POST is sent only to obtain a DPoP-Nonce. The second POST, with a proof that
        /// includes that nonce, yields the token response.
        /// </summary>
        private Response GetTokenV3(TRequest request, string baseUri, string clientId, string scopes)
        {
            string clientAssertion = (string)request.GetJwt();
            string DPoP = (string)request.GetDpop(baseUri);

            // Returns an error Response and sends nothing if either token is blank.
            if (string.IsNullOrWhiteSpace(clientAssertion) || string.IsNullOrWhiteSpace(DPoP))
            {
                return new Response("Empty Authorize token.");
            }

            var restReqest = new RestRequest(Method.POST);
            restReqest.RequestFormat = DataFormat.Json;
            restReqest.AddHeader("cache-control", "no-cache");
            restReqest.AddHeader("DPoP", DPoP);
            restReqest.AddHeader("content-Type", "application/x-www-form-urlencoded");
            restReqest.AddParameter("client_id", clientId);
            restReqest.AddParameter("grant_type", "client_credentials");
            restReqest.AddParameter("scope", scopes);
            restReqest.AddParameter("client_assertion_type", "urn:ietf:params:oauth:client-assertion-type:jwt-bearer");
            restReqest.AddParameter("client_assertion", clientAssertion);

            // This result is used only for its DPoPNonce, whatever its status code. If no nonce
            // comes back, the flow stops with an error message.
            Response nonceResponse = Request(baseUri, request, restReqest, ApiAccessType.None, clientAssertion);
            if (nonceResponse == null || string.IsNullOrEmpty(nonceResponse.DPoPNonce))
            {
                return new Response("Persontjenesten token endpoint did not return a DPoP-Nonce.");
            }

            // Both tokens are rebuilt, so the retry sends a new jti and new times, and the proof
            // now includes the server's nonce.
            DPoP = (string)request.GetDpop(baseUri, nonceResponse.DPoPNonce);
            string nonceClientAssertion = (string)request.GetJwt();

            // Like the first request, this one sends the scope parameter.
            var nonceRestReqest = new RestRequest(Method.POST);
            nonceRestReqest.RequestFormat = DataFormat.Json;
            nonceRestReqest.AddHeader("cache-control", "no-cache");
            nonceRestReqest.AddHeader("DPoP", DPoP);
            nonceRestReqest.AddHeader("content-Type", "application/x-www-form-urlencoded");
            nonceRestReqest.AddParameter("client_id", clientId);
            nonceRestReqest.AddParameter("grant_type", "client_credentials");
            nonceRestReqest.AddParameter("scope", scopes);
            nonceRestReqest.AddParameter("client_assertion_type", "urn:ietf:params:oauth:client-assertion-type:jwt-bearer");
            nonceRestReqest.AddParameter("client_assertion", nonceClientAssertion);

            return Request(baseUri, request, nonceRestReqest, ApiAccessType.None, nonceClientAssertion);
        }

        private Response PersonSearchV3(TRequest request, string baseUri,
             string patientSSN, string firstName, string lastName, string birthDate, ApiAccessType apiAccessType)
        {

            // Reads the shared static token as it is at this moment; this method does not check
            // whether it is present or expired.
            string access_token = PersonServiceController.AuthorizeData.Access_token;
            string DPoP = (string)request.GetDpop(baseUri, access_token);

            var restReqest = new RestSharp.RestRequest(Method.POST);
            restReqest.RequestFormat = DataFormat.Json;
            restReqest.AddHeader("cache-control", "no-cache");
            restReqest.AddHeader("DPoP", DPoP);
            restReqest.AddHeader("content-type", "application/x-www-form-urlencoded");
            // The token is sent under the DPoP scheme, so a proof from the same key goes with it.
            restReqest.AddHeader("authorization", "DPoP " + access_token);
            restReqest.AddHeader("accept", "application/json");

            // A non-blank SSN takes priority. The name and birth date are sent only when it is
            // blank, even if they are empty themselves.
            if (!string.IsNullOrWhiteSpace(patientSSN))
            {
                restReqest.AddParameter("nin", patientSSN);
            }
            else
            {
                restReqest.AddParameter("GivenName", firstName);
                restReqest.AddParameter("BirthDate", birthDate);
                restReqest.AddParameter("FamilyName", lastName);
            }
            return Request(baseUri, request, restReqest, apiAccessType);
        }

        /// <summary>
        /// requestData is only used for logging. The token flow passes the client assertion, and
        /// the person search passes the empty default.
        /// </summary>
        protected virtual Response Request(string baseUri, TRequest request, RestRequest restRequest, ApiAccessType apiAccessType = ApiAccessType.None, string requestData = "")
        {
            // A new RestClient is created for each call, with baseUri as the full target.
            var client = new RestClient(baseUri);
            IRestResponse response = client.Execute(restRequest);

            // The log is written before the status is checked, so failed responses are logged as
            // well.
            if (PersonServiceController.IsLogToFile)
            {
                LogToFile(requestData, response.Content);
            }

            if (IsSuccess(response.StatusCode))
            {
                if (request is Authorize.Input)
                {
                    // Newtonsoft matches the JSON keys to PSAuthorize's fields by name.
                    var PSAuthorizeObj = JsonConvert.DeserializeObject<PSAuthorize>(response.Content);
                    return new Response(response, PSAuthorizeObj);
                }

                else if (request is PersonHandler.DpopProofFactory) // Get Person
                {
                    // The body is kept as a dynamic JSON tree so that Person can read either a
                    // "results" array or a single object from it.
                    dynamic jsonContent = JsonConvert.DeserializeObject<dynamic>(response.Content);
                    return new Response(response, jsonContent, apiAccessType);
                }
                // A 2xx response for any other request type is not parsed and becomes an error
                // Response.
                return new Response("Unsupported request type: " + request.GetType().Name);
            }
            // Any non-2xx response is wrapped as it is, so the caller can inspect its status.
            return new Response(response);
        }

        /// <summary>
        /// The status is divided by 100 with integers, so 200–299 counts as success: 204 gives 2
        /// (true), while 302 gives 3 and 199 gives 1 (false).
        /// </summary>
        private bool IsSuccess(HttpStatusCode code)
        {
            int statusCode = (int)code;
            return statusCode / 100 == 2;
        }

        /// <summary>
        /// Both branches write the same entry: local time, resource name, request data and response
        /// body, separated by spacer lines. CreateText starts the file when it is missing, and
        /// AppendText adds to it otherwise.
        /// </summary>
        private void LogToFile(string requestData, string responseData)
        {
            string path = PersonServiceController.LogFileName;
            if (!File.Exists(path))
            {
                using (StreamWriter sw = File.CreateText(path))
                {
                    sw.WriteLine(System.DateTime.Now.ToString());
                    sw.Write(ResourceName + ":");
                    sw.WriteLine(" ");
                    sw.WriteLine(" ");
                    sw.Write(requestData);
                    sw.WriteLine(" ");
                    sw.WriteLine(" ");
                    sw.WriteLine(responseData);
                    sw.WriteLine(" ");
                    sw.WriteLine(" ");
                    sw.Flush();
                    sw.Close();
                }
            }
            else
            {
                using (var sw = File.AppendText(path))
                {
                    sw.WriteLine(System.DateTime.Now.ToString());
                    sw.Write(ResourceName + ":");
                    sw.WriteLine(" ");
                    sw.WriteLine(" ");
                    sw.Write(requestData);
                    sw.WriteLine(" ");
                    sw.WriteLine(" ");
                    sw.WriteLine(responseData);
                    sw.WriteLine(" ");
                    sw.WriteLine(" ");
                    sw.Flush();
                    sw.Close();
                }
            }
        }
    }
}
