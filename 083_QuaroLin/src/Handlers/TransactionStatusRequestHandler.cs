using Newtonsoft.Json.Linq;
using LORBEVEL.Tools;
using QuaroLin.Nexo;
using System;
using System.Text;
using System.Xml.Linq;
using System.Xml.XPath;
using System.Threading.Tasks;

namespace QuaroLin.Handlers
{
    /// <summary>
    /// Handles a TransactionStatus Request
    /// </summary>
    internal class TransactionStatusRequestHandler : NexoRequestPoster
    {
        /// <summary>
        /// The UI culture code in the form of "[language code]-[country/region code]": for instance "sv-SE" or "fr-FR".
        /// For the LORBEVEL it also is the same as the LocalNumberFormat in uint32 format.
        /// </summary>
        internal string UICulture { get; set; }

        /// <summary>
        /// A Terminal Object. Created and bound before. Communication with the terminal and other methods
        /// </summary>
        internal ITerminalObject TerminalObj { get; set; }
                
        /// <summary>
        /// Starts the creation of a transaction status request that is sent off to the terminal.
        /// </summary>
        internal async Task<TransactionStatusResult> TransactionStatusRequestHandlerAsync()
        {
            string ServiceID = TerminalObj.getNewServiceId().ToString();
            // A status request carries only the service id and POI id and names no particular
            // transaction.
            TransactionStatusRequest request = new TransactionStatusRequest(ServiceID, TerminalObj.applInfo.POIID.ToString());

            NexoRequestResult result = await PostAsync(
                TerminalObj.deviceSetup["url"],
                new NexoMessage() { Payload = Encoding.UTF8.GetBytes(request.Request.ToString()) }
                );

            TransactionStatusResult returnValue = new TransactionStatusResult() 
            { 
                UICulture = this.UICulture
            };

            // Get the response content (RepeatedMessageResponse part)
            XElement requestContent = XDocument.Parse(result.ResponseContent).Root;
            // Only a successful reply gets the RepeatedMessageResponse content; on failure only
            // the result code is copied over, and the content stays unset.
            if (result.ResponseResult == NexoResponseResult.Success)
            {
                // Throws if the successful reply has no RepeatedMessageResponse element, because
                // XPathSelectElement returns null. It is serialised without formatting so the
                // stored XML stays on one line.
                returnValue.ResponseContent = requestContent.XPathSelectElement("./TransactionStatusResponse/RepeatedMessageResponse").ToString(SaveOptions.DisableFormatting);
            }
            else 
            { 
                // XDocument.Parse above runs before this check, so a failed request whose content
                // is empty or not XML throws there and never reaches this branch.
                returnValue.ResponseResult = result.ResponseResult; 
            }
            
            return returnValue;
        }
    }
}
