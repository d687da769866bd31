using Newtonsoft.Json.Linq;
using LORBEVEL.Tools;
using QuaroLin.Nexo;
using System;
using System.Text;
using System.Xml.Linq;
using System.Net;
using System.Threading.Tasks;

namespace QuaroLin.Handlers
{
    /// <summary>
    /// Handles a Reversal Request
    /// </summary>
    internal class ReversalRequestHandler : NexoRequestPoster
    {
        /// <summary>
        /// A Terminal Object. Created and bound before. Communication with the terminal and other methods
        /// </summary>
        public ITerminalObject TerminalObj { get; set; }

        /// <summary>
        /// The original transaction that should be reversed.
        /// </summary>
        public XElement OriginalTransaction { get; set; }

        /// <summary>
        /// The UI culture code in the form of "[language code]-[country/region code]": for instance "sv-SE" or "fr-FR".
        /// For the LORBEVEL it also is the same as the LocalNumberFormat in uint32 format.
        /// </summary>
        public string UICulture { get; set; }
                
        /// <summary>
        /// Starts the creation of a reversal request that is sent off to the terminal.
        /// </summary>
        internal async Task<ReversalRequestResult> ReversalRequestHandlerAsync()
        {
            // A new service id is taken for every reversal, so repeating a call sends a request
            // with a different id.
            string ServiceID = TerminalObj.getNewServiceId().ToString();
            ReversalRequest request = new ReversalRequest(ServiceID, TerminalObj.applInfo.POIID.ToString())
            {
                OriginalTransaction = OriginalTransaction
            };
            return await PostReversalAsync(
                TerminalObj.deviceSetup["url"],
                new NexoMessage() { Payload = Encoding.UTF8.GetBytes(request.Request.ToString()) }
                );
        }

        /// <summary>
        /// Sends off one request and returns / point to the retrieved XML request.
        /// </summary>
        internal async Task<ReversalRequestResult> PostReversalAsync(string ip, NexoMessage message)
        {
            System.Net.Http.HttpResponseMessage response = await MakeHttpRequest(ip, message);

            ReversalRequestResult postResult = null;
            // Both branches set UICulture so that later formatting of the result uses the same
            // culture whatever the HTTP status.
            if (response.StatusCode == HttpStatusCode.OK)
            {
                string contents = await response.Content.ReadAsStringAsync();
                postResult = new ReversalRequestResult()
                {
                    UICulture = this.UICulture,
                    StatusCode = response.StatusCode,
                    ResponseContent = contents
                };
            }
            else { postResult = new ReversalRequestResult() { UICulture = this.UICulture, StatusCode = response.StatusCode }; }

            // As with payments, ResponseMsg is built and logged even for non-OK replies without
            // content.
            logger.Debug("From terminal: " + postResult.ResponseMsg.OuterXml());

            // Exceptions from MakeHttpRequest or reading the content reach the caller; this method
            // does not turn them into a status.
            return postResult;
        }
    }
}
