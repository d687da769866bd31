/*
 * Sends an enable-service request built from the terminal's next service id, its POIID and the
 * Abort flag. It posts the request with a new NexoRequestPoster instance and returns that poster's
 * result without reading the response.
 */
using System;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;

using QuaroLin.Nexo;

namespace QuaroLin.Handlers
{
    internal class EnableServiceRequestHandler
    {
        internal ITerminalObject TerminalObj { get; set; }
        /// <summary>
        /// Passed to the EnableServiceRequest constructor; it is false unless the caller sets it.
        /// </summary>
        internal bool Abort { get; set; } = false;

        internal async Task<NexoRequestResult> EnableServiceRequestHandlerAsync()
        {
            try
            {
                var request = new EnableServiceRequest(TerminalObj.getNewServiceId().ToString(),
                                                       TerminalObj.applInfo.POIID,
                                                       Abort);
                var payload = request.Request;
                var nexoPost = new NexoRequestPoster();
                var result = await nexoPost.PostAsync(TerminalObj.deviceSetup["url"], new NexoMessage()
                {
                    Payload = Encoding.UTF8.GetBytes(payload.ToString())
                });

                return result;
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
