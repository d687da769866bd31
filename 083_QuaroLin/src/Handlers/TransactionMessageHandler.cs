/*
 * Handles requests from the payment terminal and sends admin requests to it.
 * TransmitRequestHandler decodes a base64, UTF-8 message and acts on its destination address. The
 * configuration endpoint supplies the terminal's IP address and port, which are stored as a URL
 * and announced through an event. The port-80 endpoint supplies settlement JSON and gets a success
 * response handed to a waiting worker. UpdateTerminalRequestHandler posts an admin request to the
 * stored terminal URL.
 */
using System;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using System.Xml.Linq;
using System.Xml.XPath;
using Newtonsoft.Json.Linq;
using QuaroLin.Nexo;

namespace QuaroLin.Handlers
{
    internal class TransmitRequestHandler
    {
        public XElement Root { get; set; }
        public XElement TransmitRequest { get; set; }
        public IPAXMsgReceiver PAXMsgReceiver { get; set; }

        /// <summary>
        /// Root and TransmitRequest must be set before calling. Every path returns an empty result,
        /// including unknown addresses, which are ignored.
        /// </summary>
        public async Task<TransmitRequestHandlerResult> Process()
        {
            await FW4.Delay(10d);
            string destinationAddress = TransmitRequest.Attribute("DestinationAddress").Value;
            byte[] messageBytes = Convert.FromBase64String(TransmitRequest.XPathSelectElement("./Message").Value);
            string message = Encoding.UTF8.GetString(messageBytes);
            switch (destinationAddress)
            {
                case "127.0.0.1:15022":
                    {
                        // Newlines are removed before the configuration JSON is parsed.
                        var strippedMessage = message.Replace("\n","");
                        var respObj = JObject.Parse(strippedMessage);
                        var address = (string)respObj.SelectToken("saleTerminalconfiguration.ipEndPoint.ipV4Address");
                        var port = (string)respObj.SelectToken("saleTerminalconfiguration.ipEndPoint.ipPort");
                        PAXMsgReceiver.DeviceSetup["url"] = "http://" + address + ":" + port;
                        // A port value that is not numeric makes int.Parse throw after the URL has
                        // already been stored. This branch sets no response and does not signal
                        // the wait handle.
                        PAXMsgReceiver.EventIf.TerminalAddressObtainedEvent(address, int.Parse(port));
                        break;
                    }
                case "127.0.0.1:80/":
                case "127.0.0.1:80":
                    {
                        var respObj = JObject.Parse(message);
                        // Settlement data is attached only while a current payment exists.
                        // Otherwise it is parsed and then discarded.
                        if (PAXMsgReceiver.CurrentTransaction?.CurrentPayment != null) PAXMsgReceiver.CurrentTransaction.CurrentPayment.SettlementData = respObj;
                        XElement XMessage =
                            new XElement(
                                "SaleToPOIResponse",
                                    PAXMsgReceiver.GetResponseMsgHeader(Root),
                                    new XElement(
                                        "TransmitResponse",
                                        new XElement(
                                            "Response",
                                            new XAttribute(XName.Get("Result"), "Success")
                                            )
                                        )
                            );
                        // The response is stored before the wait handle is signalled, so the
                        // released worker finds it in place.
                        PAXMsgReceiver.WorkerParameters.ResponseMessage = new NexoMessage() { Payload = Encoding.UTF8.GetBytes(XMessage.ToString()) };
                        PAXMsgReceiver.WorkerParameters.WaitHandle.Set();
                        break;
                    }
                default:
                    {
                        break;
                    }
            }
            return new TransmitRequestHandlerResult();
        }
    }
    internal class UpdateTerminalRequestHandler:NexoRequestPoster
    {
        internal ITerminalObject TerminalObj { get; set; } = null;
        /// <summary>
        /// TerminalObj must be set, and its deviceSetup must hold a "url" entry, before calling.
        /// Each call takes a new service id, and the request's XML text is sent as UTF-8.
        /// </summary>
        internal async Task<NexoRequestResult> UpdateTerminalRequestHandlerAsync()
        {
            var adminWrapper = new QuaroLin.Nexo.AdminRequest(TerminalObj.getNewServiceId().ToString(),TerminalObj.applInfo.POIID.ToString());
            var msg = (new NexoMessage()
            {
                Payload = Encoding.UTF8.GetBytes((adminWrapper.Request).ToString())
            });
            var adminRequestResult = await PostAsync(TerminalObj.deviceSetup["url"], msg);
            return adminRequestResult;
        }
    }
}
