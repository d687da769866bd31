/*
 * Shows a confirmation prompt on the terminal through an input request and returns the customer's
 * answer as a CustomerConfirmationResult. Before posting, the request's MessageHeader is stored on
 * the terminal object, so a later abort can name this pending input. AbortRequestHandler takes
 * such a header as its AbortableServiceMessageHeader. PostInputRequestAsync sends the UTF-8
 * request XML to the deviceSetup URL and wraps the status and body.
 */
using System;
using System.Net;
using System.Net.Http;
using System.Threading.Tasks;
using QuaroLin.Nexo;
using System.Xml.XPath;

namespace QuaroLin.Handlers
{
    class CustomerConfirmationRequestHandler : NexoRequestPoster
    {
        internal ITerminalObject TerminalObj { get; set; }
        /// <summary>
        /// Default prompt text. A caller can replace it before calling
        /// CustomerConfirmationRequestHandlerAsync.
        /// </summary>
        internal string ConfirmMessage { get; set; } = "Betala med kortet?";

        internal async Task<CustomerConfirmationResult> CustomerConfirmationRequestHandlerAsync()
        {
            var reqObj = new InputRequest(TerminalObj.getNewServiceId().ToString(), TerminalObj.applInfo.POIID.ToString())
            {
                Message = ConfirmMessage
            };

            // The header is stored before posting, so it is already on TerminalObj while the
            // awaited post is pending. The XPath "./MessageHeader" selects the direct
            // MessageHeader child of the request element, and null is stored if there is none.
            TerminalObj.AbortableServiceMessageHeader = reqObj._request.XPathSelectElement("./MessageHeader");

            var message = new NexoMessage
            {
                Payload = new System.Text.UTF8Encoding().GetBytes(reqObj.Request.ToString())
            };

            return await PostInputRequestAsync(TerminalObj.deviceSetup["url"], message);
        }

        internal async Task<CustomerConfirmationResult> PostInputRequestAsync(string ip, NexoMessage message)
        {
            var responseObj = new CustomerConfirmationResult();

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
                // Only 200 OK leads to the body being read. Other statuses give a result with only
                // StatusCode set, so ResponseContent stays unset.
                if (response.StatusCode != HttpStatusCode.OK)
                {
                    responseObj = new CustomerConfirmationResult
                    {
                        StatusCode = response.StatusCode
                    };
                }
                else
                {
                    var responseContent = await response.Content.ReadAsStringAsync();

                    responseObj = new CustomerConfirmationResult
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
