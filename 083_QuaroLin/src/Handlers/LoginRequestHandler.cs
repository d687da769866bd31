/*
 * Sends a login request to the terminal. LoginRequestHandlerAsync builds a LoginRequest from
 * TerminalObj's next service id, POIID and applInfo, plus OperatorID and ShiftNumber, and passes
 * the UTF-8 XML to PostLoginAsync. That method posts it with the inherited MakeHttpRequest. It
 * returns a LoginRequestResult that holds the HTTP status and, only for 200 OK, the body text.
 */
using System;
using System.Net;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;

using QuaroLin.Nexo;

namespace QuaroLin.Handlers
{
    internal class LoginRequestHandler : NexoRequestPoster
    {
        public ITerminalObject TerminalObj { get; set; }
        public string OperatorID { get; set; }
        public string ShiftNumber { get; set; }
        internal async Task<LoginRequestResult> LoginRequestHandlerAsync()
        {
            try
            {
                var post = new LoginRequest(TerminalObj.getNewServiceId().ToString(),
                                            TerminalObj.applInfo.POIID.ToString(),
                                            TerminalObj.applInfo)
                {
                    OperatorID = OperatorID,
                    ShiftNumber = ShiftNumber
                };

                var response = await PostLoginAsync(TerminalObj.deviceSetup["url"], new NexoMessage()
                {
                    Payload = Encoding.UTF8.GetBytes(post.Request.ToString())
                });

                return response;
            }
            catch (Exception)
            {
                throw;
            }
        }
        internal async Task<LoginRequestResult> PostLoginAsync(string ip, NexoMessage message)
        {
            var response = new LoginRequestResult();
            var httpResponse = await MakeHttpRequest(ip, message);

            // For any status other than 200, the body is never read, so ResponseContent stays
            // unset and only StatusCode tells the caller what happened.
            if (httpResponse.StatusCode != HttpStatusCode.OK)
            {
                response = new LoginRequestResult()
                {
                    StatusCode = httpResponse.StatusCode
                };
            }
            else
            {
                var content = await httpResponse.Content.ReadAsStringAsync();

                response = new LoginRequestResult()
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
