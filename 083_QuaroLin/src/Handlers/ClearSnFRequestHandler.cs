/*
 * Sends an admin request to the terminal at the deviceSetup URL and returns the base PostAsync
 * result. It works like AdminRequestHandler, except that the service identification is fixed to
 * OM01 instead of being set by the caller.
 */
using QuaroLin.Nexo;
using System.Threading.Tasks;

namespace QuaroLin.Handlers
{
    class ClearSnFRequestHandler : NexoRequestPoster
    {
        internal ITerminalObject TerminalObj { get; set; }

        internal async Task<NexoRequestResult> ClearSnFRequestHandlerAsync()
        {
            var AdminRequestObj = new AdminRequest(TerminalObj.getNewServiceId().ToString(), TerminalObj.applInfo.POIID.ToString())
            {
                ServiceIdentification = AdminRequest.ServiceIdentifications.OM01
            };

            var message = new NexoMessage
            {
                Payload = new System.Text.UTF8Encoding().GetBytes(AdminRequestObj.Request.ToString())
            };

            return await PostAsync(TerminalObj.deviceSetup["url"], message);
        }
    }
}
