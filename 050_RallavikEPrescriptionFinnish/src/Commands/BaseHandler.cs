/*
 * Posts one request object as XML to a fixed resource and turns the HTTP reply into a
 * Response<TResponse> that holds either a read success body or an ErrorResponse. Subclasses supply
 * only the resource name and the request and response types. Handle builds a new RestClient on
 * every call from the static settings of FinnishEPrescriptionController, so a change to
 * UserDefinedBaseUri applies from the next call. When logging is on, the request body and the raw
 * reply are appended to the log file before the reply is judged. StatusCode is set on both paths,
 * SuccessResult only on success and Error only on failure.
 */
using System;
using System.IO;
using System.Net;
using RestSharp;
using RestSharp.Deserializers;

namespace Rallavik.EPrescription.Finnish.Commands
{
    /// <summary>
    /// One ERA service call: the request is posted as XML to the resource under the base URI
    /// (FinnishEPrescriptionController.UserDefinedBaseUri, else LoginConstants.BaseUri), and the
    /// reply is read as TResponse on success or as an ErrorResponse otherwise.
    /// </summary>
    public abstract class BaseHandler<TRequest, TResponse> where TResponse : new()
    {
        public string ResourceName { get; private set; }

        protected BaseHandler(string resourceName)
        {
            ResourceName = resourceName;
        }

        /// <summary>
        /// Synchronous: the call blocks in client.Execute until the reply or a transport failure
        /// arrives.
        /// </summary>
        public Response<TResponse> Handle(TRequest request)
        {
            var baseUri = string.IsNullOrEmpty(FinnishEPrescriptionController.UserDefinedBaseUri)
                ? LoginConstants.BaseUri
                : FinnishEPrescriptionController.UserDefinedBaseUri;
            var client = new RestClient(baseUri);
            // The leading slash is trimmed so the resource is relative. For example,
            // "/User/ConfirmLogin" is sent as "User/ConfirmLogin".
            var restRequest = new RestRequest(ResourceName.TrimStart('/'), Method.POST)
            {
                RequestFormat = DataFormat.Xml,
                XmlSerializer = new OpusXmlSerializer()
            };
            restRequest.AddXmlBody(request);

            IRestResponse restResponse = client.Execute(restRequest);

            if (FinnishEPrescriptionController.LogXmlToFile)
            {
                // Finds the body parameter that AddXmlBody added. If there is none, an empty
                // string is logged in its place.
                var body = restRequest.Parameters.Find(p => p.Type == ParameterType.RequestBody);
                File.AppendAllText(FinnishEPrescriptionController.XmlLogFileName,
                    DateTime.Now + " " + ResourceName + Environment.NewLine + (body == null ? "" : Convert.ToString(body.Value)) +
                    Environment.NewLine + restResponse.Content + Environment.NewLine + Environment.NewLine);
            }

            var response = new Response<TResponse> { StatusCode = restResponse.StatusCode };
            var deserializer = new XmlDeserializer();
            // Success requires both a completed transport and a 2xx status. For example, 204 / 100
            // is 2 and passes, while 302 / 100 is 3 and goes to the error path.
            if (restResponse.ResponseStatus == ResponseStatus.Completed && (int)restResponse.StatusCode / 100 == 2)
            {
                // An empty or whitespace body yields new TResponse(), which is why TResponse needs
                // the new() constraint. The delete commands rely on this through EmptyResponse.
                response.SuccessResult = string.IsNullOrWhiteSpace(restResponse.Content)
                    ? new TResponse()
                    : deserializer.Deserialize<TResponse>(restResponse);
                return response;
            }

            ErrorResponse error = null;
            if (!string.IsNullOrWhiteSpace(restResponse.Content))
            {
                // A body that is not XML, or that does not match ErrorResponse, is swallowed here
                // so that the fallback below builds the error instead.
                try
                {
                    error = deserializer.Deserialize<ErrorResponse>(restResponse);
                }
                catch (Exception)
                {
                    error = null;
                }
            }
            // The fallback also covers a body that parses but has no error element. For example, a
            // 500 reply with an HTML page gives Code 500, and its message comes from ErrorMessage
            // or else StatusDescription.
            if (error == null || error.Error == null)
            {
                // No ERA error body (transport failure or other reply): the HTTP status and the
                // transport message stand in for it.
                error = new ErrorResponse
                {
                    Error = new ErrorInfo
                    {
                        Code = (int)restResponse.StatusCode,
                        Messages = new System.Collections.Generic.List<ErrorMessage>
                        {
                            new ErrorMessage { Value = restResponse.ErrorMessage ?? restResponse.StatusDescription }
                        }
                    }
                };
            }
            response.Error = error;
            return response;
        }
    }
}
