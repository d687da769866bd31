/*
 * Builds an abort request for an earlier terminal service and posts it to the terminal's
 * configured URL. AbortRequestHandlerAsync encodes the request XML as UTF-8 bytes in a
 * NexoMessage. PostAbortAsync sends that message and turns the HTTP response into an
 * AbortRequestResult. TerminalObj and AbortableServiceMessageHeader must be set before the call,
 * because the header names the service being aborted.
 */
using System;
using System.Xml.Linq;
using System.Net;
using System.Net.Http;
using System.Threading.Tasks;
using QuaroLin.Nexo;

namespace QuaroLin.Handlers
{
    class AbortRequestHandler : NexoRequestPoster
    {
        internal ITerminalObject TerminalObj { get; set; }
        /// <summary>
        /// Header of the service to abort. CustomerConfirmationRequestHandler stores such a header
        /// on TerminalObj.AbortableServiceMessageHeader when it posts its input request.
        /// </summary>
        public XElement AbortableServiceMessageHeader { get; set; }

        internal async Task<AbortRequestResult> AbortRequestHandlerAsync()
        {
            // Each request takes a new service id from the terminal object and pairs it with the
            // terminal's POIID.
            var AbortRequestObj = new AbortRequest(TerminalObj.getNewServiceId().ToString(), TerminalObj.applInfo.POIID)
            {
                AbortableServiceMessageHeader = AbortableServiceMessageHeader
            };

            var message = new NexoMessage
            {
                Payload = new System.Text.UTF8Encoding().GetBytes(AbortRequestObj.Request.ToString())
            };

            return await PostAbortAsync(TerminalObj.deviceSetup["url"], message);
        }

        internal async Task<AbortRequestResult> PostAbortAsync(string ip, NexoMessage message)
        {
            var responseObj = new AbortRequestResult();

            HttpResponseMessage response;
            try
            {
                response = await MakeHttpRequest(ip, message);
            }
            catch (Exception ex)
            {
                throw;
            }

            try
            {
                // Only 200 OK leads to the body being read. Any other status, including 202, gives
                // a result with only StatusCode set.
                if (response.StatusCode != HttpStatusCode.OK)
                {
                    responseObj = new AbortRequestResult
                    {
                        StatusCode = response.StatusCode
                    };
                }
                else
                {
                    var responseContent = await response.Content.ReadAsStringAsync();

                    responseObj = new AbortRequestResult
                    {
                        StatusCode = response.StatusCode,
                        ResponseContent = responseContent
                    };
                }
                if (responseObj.ResponseMsg != null) // May be null when is http error
                    logger.Debug("From terminal: " + responseObj.ResponseMsg.OuterXml());
            }
            catch (Exception ex)
            {
                throw;
            }

            return responseObj;
        }

    }
}
