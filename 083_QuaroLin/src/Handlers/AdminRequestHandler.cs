/*
 * Sends an administrative request whose service is chosen by the caller through
 * ServiceIdentification. The request XML is sent as UTF-8 bytes to the deviceSetup URL, and the
 * generic NexoRequestResult from the base PostAsync is returned.
 */
using QuaroLin.Nexo;
using System.Threading.Tasks;

namespace QuaroLin.Handlers
{
    class AdminRequestHandler : NexoRequestPoster
    {
        internal ITerminalObject TerminalObj { get; set; }
        internal AdminRequest.ServiceIdentifications ServiceIdentification { get; set; }

        internal async Task<NexoRequestResult> AdminRequestHandlerAsync()
        {
            var AdminRequestObj = new AdminRequest(TerminalObj.getNewServiceId().ToString(), TerminalObj.applInfo.POIID.ToString())
            {
                ServiceIdentification = ServiceIdentification
            };

            var message = new NexoMessage
            {
                Payload = new System.Text.UTF8Encoding().GetBytes(AdminRequestObj.Request.ToString())
            };

            return await base.PostAsync(TerminalObj.deviceSetup["url"], message);
        }
    }
}
