// The request base of Privilix's register client (PersonHandler, PersonServiceController), as 060's BaseHandler is for
// Rallavik.PersonService: a DPoP-bound POST, its reply read into a Response.
using System.Collections.Generic;
using System.Net;
using Newtonsoft.Json;
using RestSharp;
using Rallavik.PersonService;

namespace Rallavik.Privilix.Commands
{
    /// <summary>
    /// Request objects supply the DPoP proof for each call; Handle casts GetDpop's result to
    /// string, so it must be one.
    /// </summary>
    public interface JsonFunctions
    {
        object GetJwt();
        object GetDpop(string url, string accessToken);
    }

    public abstract class BaseHandler<TRequest> where TRequest : JsonFunctions
    {
        public string ResourceName { get; private set; }

        public BaseHandler(string resourceName)
        {
            ResourceName = resourceName;
        }

        /// <summary>idsReply: the reply is a page of person ids (an area search), else persons.</summary>
        public Response Handle(TRequest request, string url, string accessToken, IEnumerable<KeyValuePair<string, string>> parameters, bool idsReply, ApiAccessType apiAccessType)
        {
            // ServicePointManager.SecurityProtocol is process-wide, so this assignment also
            // affects every later connection in the process.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;

            var restRequest = new RestRequest(Method.POST);
            restRequest.AddHeader("cache-control", "no-cache");
            restRequest.AddHeader("DPoP", (string)request.GetDpop(url, accessToken));
            restRequest.AddHeader("content-type", "application/x-www-form-urlencoded");
            // The access token goes in the authorization header under the DPoP scheme, paired with
            // the proof built from the same token and URL.
            restRequest.AddHeader("authorization", "DPoP " + accessToken);
            restRequest.AddHeader("accept", "application/json");
            // Each key/value pair becomes a form field of the POST body.
            foreach (var parameter in parameters)
                restRequest.AddParameter(parameter.Key, parameter.Value);

            IRestResponse response = new RestClient(url).Execute(restRequest);
            // Integer division by 100 accepts any 2xx status. A transport failure, whose status is
            // 0, yields the exception message; any other status yields the status description.
            if ((int)response.StatusCode / 100 != 2)
                return new Response(response.ErrorException != null ? response.ErrorException.Message : response.StatusDescription);
            return new Response(JsonConvert.DeserializeObject<dynamic>(response.Content), idsReply, apiAccessType);
        }
    }
}
