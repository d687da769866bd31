/*
 * Wraps the outcome of an HTTP call as status, JSON body text and an error message. The RestSharp
 * constructor always marks an error and takes the message from the transport exception when one
 * was raised, otherwise from the response body.
 */
using OPUS.BusinessLogic.Enums;
using RestSharp;
using System.Net;

namespace OPUS.BusinessLogic.Entities.SFM
{
    /// <summary>
    /// The class presents responses in SFM
    /// </summary>
    public class Response
    {
        public SfmResponseType ResponseType;

        public HttpStatusCode StatusCode { get; set; }

        public string JsonData { get; set; }

        public string ErrorMessage;

        public Response()
        {
        }

        public Response(IRestResponse response)
        {
            this.ResponseType = SfmResponseType.ErrorResponse;
            this.StatusCode = response.StatusCode;
            if (response.ErrorException != null)
                this.ErrorMessage = response.ErrorException.Message;
            else
                this.ErrorMessage = response.Content;
        }
        public Response(string errorMessage)
        {
            // ResponseType keeps the enum's zero value here.
            this.StatusCode = HttpStatusCode.BadRequest;
            this.ErrorMessage = errorMessage;
        }
    }
}
