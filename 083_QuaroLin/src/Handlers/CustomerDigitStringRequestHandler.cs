/*
 * Sends a digit-string input request to the terminal and returns what the terminal answered.
 * CustomerDigitStringRequestHandlerAsync builds the request from TerminalObj's next service id and
 * POIID, plus the Message and MaxLength properties. It records the request's MessageHeader on
 * TerminalObj and passes the UTF-8 XML to PostInputRequestAsync. That method posts it through the
 * inherited MakeHttpRequest and wraps the HTTP status and body in a CustomerDigitStringResult.
 */
using System;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using System.Xml.XPath;

using QuaroLin.Nexo;

namespace QuaroLin.Handlers
{
    internal class CustomerDigitStringRequestHandler : NexoRequestPoster
    {
        internal ITerminalObject TerminalObj { get; set; }
        /// <summary>
        /// Default prompt text; a caller can replace it before running the handler.
        /// </summary>
        internal string Message { get; set; } = "Ange siffror, avsluta med grön:";
        /// <summary>
        /// Copied unchanged into the request's MaxLength.
        /// </summary>
        internal int MaxLength { get; set; } = 0;
        internal async Task<CustomerDigitStringResult> CustomerDigitStringRequestHandlerAsync()
        {
            try
            {
                // Do post
                var request = new InputRequest(TerminalObj.getNewServiceId().ToString(),
                                                       TerminalObj.applInfo.POIID.ToString())
                {
                    Message = Message,
                    Command = InputRequestType.DigitString,
                    MaxLength = MaxLength
                };

                // Set before the post is awaited, so other code that shares TerminalObj can read
                // this request's header while the terminal is still waiting for input.
                TerminalObj.AbortableServiceMessageHeader = request._request.XPathSelectElement("./MessageHeader");

                var response = await PostInputRequestAsync(TerminalObj.deviceSetup["url"], new NexoMessage()
                {
                    Payload = Encoding.UTF8.GetBytes(request.Request.ToString())
                });

                return response;
            }
            catch (Exception)
            {
                throw;
            }
        }

        internal async Task<CustomerDigitStringResult> PostInputRequestAsync(string ip, NexoMessage message)
        {
            var response = new CustomerDigitStringResult();
            var httpResponse = await MakeHttpRequest(ip, message);

            // Any status other than 200, for example 404, gives a result with only StatusCode set;
            // the body is not read and ResponseContent stays unset.
            if (httpResponse.StatusCode != HttpStatusCode.OK)
            {
                response = new CustomerDigitStringResult()
                {
                    StatusCode = httpResponse.StatusCode
                };
            }
            else
            {
                var content = await httpResponse.Content.ReadAsStringAsync();

                response = new CustomerDigitStringResult()
                {
                    StatusCode = httpResponse.StatusCode,
                    ResponseContent = content
                };
            }

            // The reply XML is written to the debug log only when ResponseMsg is present.
            if (response.ResponseMsg != null)
                logger.Debug("From terminal: " + response.ResponseMsg.OuterXml());

            return response;
        }
    }
}
