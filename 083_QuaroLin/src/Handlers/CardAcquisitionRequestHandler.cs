/*
 * Asks the terminal to acquire a card for the transaction in TransactionObj and returns the parsed
 * reply. CardAcquisitionRequestHandlerAsync builds the request with a new service id and encodes
 * its XML as UTF-8. It then hands the message to PostCardAcquisitionAsync, which posts it to the
 * deviceSetup URL and wraps the status and body in a CardAcquisitionResult.
 */
using System;
using System.Xml.Linq;
using System.Net;
using System.Threading.Tasks;
using QuaroLin.Nexo;

namespace QuaroLin.Handlers
{
    class CardAcquisitionRequestHandler : NexoRequestPoster
    {
        internal ITerminalObject TerminalObj { get; set; }
        internal XElement SaleTransactionID { get; set; }
        public IPaymentTransaction TransactionObj { get; set; }


        internal async Task<CardAcquisitionResult> CardAcquisitionRequestHandlerAsync()
        {
            var reqObj = new CardAcquisitionRequest(TerminalObj.getNewServiceId().ToString(), TerminalObj.applInfo.POIID)
            {
                TransactionObj = TransactionObj
            };

            var message = new NexoMessage
            {
                Payload = new System.Text.UTF8Encoding().GetBytes(reqObj.Request.ToString())
            };

            var resObj = await PostCardAcquisitionAsync(TerminalObj.deviceSetup["url"], message);

            return resObj;
        }

        public async Task<CardAcquisitionResult> PostCardAcquisitionAsync(string ip, NexoMessage message)
        {
            var responseObj = new CardAcquisitionResult();

            try
            {
                var response = await MakeHttpRequest(ip, message);

                // Unlike the abort and confirmation handlers, this check treats 202 Accepted like
                // 200 OK, so the body is read into ResponseContent. Any other status, for example
                // 404, gives a result with only StatusCode set.
                if (response.StatusCode != HttpStatusCode.OK && response.StatusCode != HttpStatusCode.Accepted)
                {
                    responseObj = new CardAcquisitionResult
                    {
                        StatusCode = response.StatusCode
                    };
                }
                else
                {
                    var responseContent = await response.Content.ReadAsStringAsync();

                    responseObj = new CardAcquisitionResult
                    {
                        StatusCode = response.StatusCode,
                        ResponseContent = responseContent
                    };
                }
                // Logging happens only when a response message exists, so results that carry only
                // a status log nothing.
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
