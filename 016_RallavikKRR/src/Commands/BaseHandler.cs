/*
 * Sends one POST per command through RestSharp and maps the reply to a Response. Subclasses supply
 * the resource path, and requests implement JsonFunctions to produce the body. Authorization
 * requests are posted as form parameters carrying a JWT assertion and are retried with several
 * clock offsets while the server answers 400. Other requests post a JSON body with the bearer
 * token from KRRController.AccessToken. ResponseType on the result tells callers which payload
 * property is filled, and optional logging appends each exchange to a file.
 */
using System;
using System.IO;
using System.Net;

using Newtonsoft.Json;

using RestSharp;

namespace Rallavik.KRR.Commands
{
    #region KRRAnswer
    /// <summary>
    /// Filled by Newtonsoft.Json, which matches JSON keys to field names without regard to case, so
    /// "access_token" lands in Access_token.
    /// </summary>
    public class KrrAuthorize
    {
        public string Access_token;
        public string Token_type;
        public string Expires_in;
        public string Scope;
    }

    public class KrrPersons
    {
        public System.Collections.Generic.List<KrrPerson> Personer;
    }

    public class KrrPerson
    {
        public string Personidentifikator;
        public string Reservasjon;
        public string Status;
        public string Varslingsstatus;
        public KrrContactInfo Kontaktinformasjon;
        public KrrDigitalPost Digital_post;
        public string Sertifikat;
        public string Spraak;
        public string Spraak_oppdatert;
    }

    public class KrrContactInfo
    {
        public string Epostadresse;
        public string Epostadresse_oppdatert;
        public string Epostadresse_sist_verifisert;
        public string Mobiltelefonnummer;
        public string Mobiltelefonnummer_oppdatert;
        public string Mobiltelefonnummer_sist_verifisert;
    }

    public class KrrDigitalPost
    {
        public string Postkasseadresse;
        public string Postkasseleverandoeradresse;
    }

    #endregion
    #region Response
    /// <summary>
    /// Each constructor fills exactly one of AuthorizeData, PersonList or ErrorMessage. The
    /// parameterless one leaves ResponseType at its default, the first enum member,
    /// AuthorizeResponse.
    /// </summary>
    public class Response
    {
        public ResponseType ResponseType;
        public HttpStatusCode StatusCode { get; set; }
        public KrrAuthorize AuthorizeData { get; set; }
        public KrrPersons PersonList { get; set; }
        public string ErrorMessage;

        public Response()
        {
        }

        public Response(IRestResponse response, KrrAuthorize data)
        {
            ResponseType = ResponseType.AuthorizeResponse;
            StatusCode = response.StatusCode;
            AuthorizeData = data;
        }

        public Response(IRestResponse response, KrrPersons data)
        {
            ResponseType = ResponseType.PersonsResponse;
            StatusCode = response.StatusCode;
            PersonList = data;
        }

        public Response(IRestResponse response)
        {
            ResponseType = ResponseType.ErrorResponse;
            StatusCode = response.StatusCode;
            // The server body becomes the message for a 400, or whenever RestSharp reports no
            // transport error. The exception text is used only when the status is not 400 and both
            // ErrorMessage and ErrorException are set, as on a connection failure.
            if (StatusCode == HttpStatusCode.BadRequest ||
                response.ErrorMessage == null ||
                response.ErrorException == null)
            {
                ErrorMessage = response.Content;
            }
            else
            {
                ErrorMessage = response.ErrorException.ToString() + ": " + response.ErrorMessage;
            }
        }

        /// <summary>
        /// Used for failures detected before any reply, yet StatusCode is still set to BadRequest.
        /// </summary>
        public Response(string errorMessage)
        {
            ResponseType = ResponseType.ErrorResponse;
            StatusCode = HttpStatusCode.BadRequest;
            ErrorMessage = errorMessage;
        }
    }

    public interface JsonFunctions
    {
        /// <summary>
        /// adjustValue is a clock offset in seconds. Only the authorization request uses it.
        /// </summary>
        object GetJsonBody(int adjustValue = 0);
    }
    #endregion

    public abstract class BaseHandler<TRequest>
        where TRequest : JsonFunctions
    {
        /// <summary>
        /// Static fields are separate for each closed generic type, so only
        /// BaseHandler&lt;Authorize.Request&gt; keeps a value here. It remembers the offset that
        /// last drew a non-400 answer and is shared by all Authorize instances.
        /// </summary>
        private static int _defaultAdjustValue = 0;

        #region Constructor with params
        public string ResourceName { get; private set; }
        public BaseHandler(string resourceName)
        {
            ResourceName = resourceName;
        }
        #endregion

        public Response Handle(TRequest request, string baseUri)
        {
            var client = new RestClient(baseUri);
            // Sets the allowed TLS versions process-wide, affecting every ServicePointManager
            // connection, not only this client.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls
                | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;

            RestRequest restRequest;
            string jsonRequestBody = "";
            IRestResponse response = null;
            if (request is Commands.Authorize.Request)
            {
                System.Collections.Generic.List<int> adjustValList;
                // Offsets are tried in the order 0, -61, -122, 61, 122 seconds. A remembered
                // offset is put first, so a stored 61 gives 61, 0, -61, -122, 61, 122.
                if (_defaultAdjustValue == 0) {
                    adjustValList = new System.Collections.Generic.List<int>() { 0, -61, -122, 61, 122 };
                }
                else {
                    adjustValList = new System.Collections.Generic.List<int>() { _defaultAdjustValue, 0, -61, -122, 61, 122 };
                }
                foreach (var adjustValue in adjustValList)
                {
                    restRequest = new RestRequest(ResourceName, Method.POST);
                    restRequest.RequestFormat = DataFormat.Json;
                    // A new assertion is built on each attempt so its iat and exp reflect that
                    // attempt's offset. The cast assumes GetJsonBody returns a string.
                    jsonRequestBody = (string)request.GetJsonBody(adjustValue);
                    if (String.IsNullOrWhiteSpace(jsonRequestBody))
                    {
                        return new Response("Empty Authorize token.");
                    }

                    // Standard JWT bearer grant: the signed assertion goes as a form parameter,
                    // not as a JSON body.
                    restRequest.AddParameter("grant_type", "urn:ietf:params:oauth:grant-type:jwt-bearer");
                    restRequest.AddParameter("assertion", jsonRequestBody);

                    response = client.Execute(restRequest);

                    // Only a 400 moves on to the next offset. Any other status, even another
                    // error, ends the loop and stores the offset. If every offset gets 400, the
                    // last 400 reply is returned and the stored offset is unchanged.
                    if (response.StatusCode != HttpStatusCode.BadRequest)
                    {
                        _defaultAdjustValue = adjustValue;
                        break;
                    }
                }
            }
            else
            {
                restRequest = new RestRequest(ResourceName, Method.POST);
                restRequest.RequestFormat = DataFormat.Json;
                jsonRequestBody = (string)request.GetJsonBody();
                restRequest.AddHeader("Cache-Control", "no-cache");
                // AccessToken must already hold a token from the authorization step. The
                // serialized array is wrapped, giving for example {"personidentifikatorer" :
                // ["a","b"] }.
                restRequest.AddHeader("Authorization", "Bearer " + KRRController.AccessToken);
                restRequest.AddHeader("Accept", "application/json");
                restRequest.AddHeader("Content-Type", "application/json");
                restRequest.AddParameter("application/json",
                                    "{ \"personidentifikatorer\" : " + jsonRequestBody + " }",
                                    ParameterType.RequestBody);
                response = client.Execute(restRequest);
            }

            if (KRRController.IsLogToFile)
            {
                bool isAuthorize = request is Commands.Authorize.Request;
                // The assertion is never logged. The token reply is hidden only on success, so
                // error bodies are logged in full.
                LogToFile(isAuthorize ? "[assertion hidden]" : jsonRequestBody,
                          isAuthorize && IsSuccess(response.StatusCode) ? "[token hidden]" : response.Content);
            }

            // On a 2xx reply the body is deserialized into the type that matches the request kind.
            // A missing or unexpected body can throw from JsonConvert or yield null data.
            if (IsSuccess(response.StatusCode))
            {
                if (request is Commands.Authorize.Request)
                {
                    KrrAuthorize krrAuthorize = JsonConvert.DeserializeObject<KrrAuthorize>(response.Content);
                    return new Response(response, krrAuthorize);
                }
                else
                {
                    KrrPersons krrPersons = JsonConvert.DeserializeObject<KrrPersons>(response.Content);
                    return new Response(response, krrPersons);
                }
            }
            return new Response(response);
        }

        /// <summary>
        /// Integer division keeps only the hundreds digit: 204/100 is 2 and counts as success,
        /// while 302/100 is 3 and does not.
        /// </summary>
        private bool IsSuccess(System.Net.HttpStatusCode code)
        {
            if ((int)code / 100 == 2)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Creates the file if it is missing, otherwise appends, writing a block of timestamp,
        /// resource name, request and response. File.CreateText throws if the folder does not
        /// exist.
        /// </summary>
        private void LogToFile(string requestData, string responseData)
        {

            string fileName = KRRController.LogFileName;
            if (!File.Exists(fileName))
            {
                using (StreamWriter sw = File.CreateText(fileName))
                {
                    sw.WriteLine(DateTime.Now.ToString());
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
                using(StreamWriter sw = File.AppendText(fileName))
                {
                    sw.WriteLine(DateTime.Now.ToString());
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
