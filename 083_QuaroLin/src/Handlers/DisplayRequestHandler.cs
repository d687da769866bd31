/*
 * Shows a message on the terminal. DisplayRequestHandlerAsync builds a DisplayRequest carrying
 * DisplayMessage and posts it through the inherited PostAsync. It then copies the reply's Result
 * attribute into ResponseResult before returning the result.
 */
using System;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using System.Xml.XPath;

using QuaroLin.Nexo;

namespace QuaroLin.Handlers
{
    internal class DisplayRequestHandler : NexoRequestPoster
    {
        internal ITerminalObject TerminalObj { get; set; }
        internal string DisplayMessage { get; set; }
        internal async Task<NexoRequestResult> DisplayRequestHandlerAsync()
        {
            try
            {
                var request = new DisplayRequest(TerminalObj.getNewServiceId().ToString(),
                                                       TerminalObj.applInfo.POIID.ToString())
                {
                    Message = DisplayMessage
                };

                var result = await base.PostAsync(TerminalObj.deviceSetup["url"], new NexoMessage()
                {
                    Payload = Encoding.UTF8.GetBytes(request.Request.ToString())
                });
                
                // If this path finds no element, the Attribute call throws a
                // NullReferenceException, which reaches the caller.
                var resultText = result.Xml.XPathSelectElement("./DisplayResponse/OutputResult/Response").Attribute("Result").Value;

                // Enum.Parse is case-sensitive here, so the attribute text must exactly match an
                // enum member name; any other text throws an ArgumentException.
                result.ResponseResult = (NexoResponseResult)Enum.Parse(typeof(NexoResponseResult), resultText);
                
                return result;
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
