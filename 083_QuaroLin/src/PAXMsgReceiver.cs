/*
 * Takes one queued terminal request, parses its XML and dispatches on the MessageHeader
 * MessageCategory. Events, print jobs and display text go to EventIf, while Transmit and Input
 * requests go to handler objects that receive this instance as a back reference. The dequeued
 * parameters are kept in WorkerParameters, where a reply is stored in ResponseMessage before
 * WaitHandle is signalled to release the waiting side. GetResponseMsgHeader builds the reply
 * header by mirroring the request header. Exceptions raised during processing are logged and
 * swallowed, and because Process is async void its callers cannot observe them.
 */
namespace QuaroLin
{
    using NLog;
    using QuaroLin.Handlers;
    using System;
    using System.Text;
    using System.Threading;
    using System.Threading.Tasks;
    using System.Xml.Linq;
    using System.Xml.XPath;
    using System.Collections.Concurrent;
    using System.Collections.Generic;
    using NexoTypes;
    using Newtonsoft.Json.Linq;
    using System.Diagnostics;

    internal class PAXMsgReceiver : IPAXMsgReceiver
    {
        internal PAXMsgReceiver()
        {
        }
        public SynchronizationContext SyncContext { get; set; }
        public HttpWorkerParameters WorkerParameters { get; set; }
        public string HostAddress { get; set; } = "";
        public ILorbeVelTrmEvents_1 EventIf { get; set; }
        public IPaymentTransaction CurrentTransaction { get; set; }
        public Dictionary<string, string> DeviceSetup { get; set; }
        public ConcurrentQueue<HttpWorkerParameters> Q { get; set; }

        internal async void Process()
        {
            // Each call handles at most one queued request; if the queue is empty the call returns
            // without doing anything.
            if (this.Q.TryDequeue(out HttpWorkerParameters parameters))
            {
                // The parameters are stored on the instance so that handlers given this receiver
                // read the same parameters.
                this.WorkerParameters = parameters;
                // Parsing and header lookup run inside the try, so malformed XML or a missing
                // MessageHeader is caught by the handler below.
                XDocument request = null;
                try
                {
                    request = XDocument.Parse(Encoding.UTF8.GetString(this.WorkerParameters.RequestMessage.Payload));
                    LogManager.GetCurrentClassLogger().Debug($"{this.WorkerParameters.WaitHandle} RX: {request.Root}");
                    XAttribute aMessageCategory = request
                        .Root
                        .XPathSelectElement("./MessageHeader")
                        .Attribute("MessageCategory");

                    // A request without a MessageCategory attribute throws NullReferenceException
                    // here, and the outer catch logs it.
                    switch (aMessageCategory.Value)
                    {
                        case "Event":
                            string eventDetails = "";
                            // EventDetails is optional; when it is absent the event is passed on
                            // with an empty string.
                            if (request.Root.XPathSelectElement("./EventNotification/EventDetails") != null)
                                eventDetails = request.Root.XPathSelectElement("./EventNotification/EventDetails").Value;
                            // An event name that is not in EventToNotifyEnumeration is reported as
                            // a severity-0 display message instead of a notification.
                            if (Enum.TryParse(request.Root.XPathSelectElement("./EventNotification").Attribute("EventToNotify").Value, out NexoTypes.EventToNotifyEnumeration eventToNotify))
                            {
                                EventIf.TerminalNotificationEvent(eventToNotify, eventDetails);
                            }
                            else
                            {
                                this.EventIf.TerminalDisplayEvent(0, $"Unknown event from terminal: {eventDetails}");
                            }
                            break;
                        case "Print":
                            DocumentQualifiers documentQualifier = DocumentQualifiers.UnKnown;
                            String documentQualifierAttributeValue;
                            documentQualifierAttributeValue = request.Root.XPathSelectElement("./PrintRequest/PrintOutput").Attribute("DocumentQualifier").Value;
                            // The return value is ignored; when the parse fails, TryParse sets
                            // documentQualifier to the enum's default value and overwrites the
                            // UnKnown initializer.
                            Enum.TryParse(documentQualifierAttributeValue, out documentQualifier);

                            String printMessageTextBase64EncodedString;
                            printMessageTextBase64EncodedString = request.Root.XPathSelectElement("./PrintRequest/PrintOutput/OutputContent/OutputText").Value;

                            // OutputText holds Base64 that decodes to UTF-8 JSON; invalid Base64
                            // or invalid JSON throws and ends processing before any reply is
                            // signalled.
                            JObject printMessageTextDecodedJsonObj = JObject.Parse(Encoding.UTF8.GetString(Convert.FromBase64String(printMessageTextBase64EncodedString)));
                            EventIf.PrintRequestEvent(documentQualifier, printMessageTextDecodedJsonObj);
                            // A reply is built only when the sender waits for one; it echoes the
                            // request header and the DocumentQualifier and reports Success.
                            if (WorkerParameters.ResponseRequired)
                            {
                                XElement response = new XElement("SaleToPOIResponse",
                                    this.GetResponseMsgHeader(request.Root),
                                    new XElement("PrintResponse",
                                         new XAttribute(request.Root.XPathSelectElement("./PrintRequest/PrintOutput").Attribute("DocumentQualifier")),
                                        new XElement("Response",
                                            new XAttribute("Result", "Success")
                                        )
                                    )
                                );

                                this.WorkerParameters.ResponseMessage = new NexoMessage { Payload = System.Text.Encoding.UTF8.GetBytes(response.ToString()) };
                                // WaitHandle is signalled only after ResponseMessage is set, so
                                // the waiting side reads a complete reply.
                                this.WorkerParameters.WaitHandle.Set();
                            }
                            break;
                            
                        case "Transmit":
                            TransmitRequestHandler handler = new TransmitRequestHandler
                            {
                                PAXMsgReceiver = this,
                                Root = request.Root,
                                TransmitRequest = request.Root.XPathSelectElement("./TransmitRequest")
                            };
                            TransmitRequestHandlerResult result = new TransmitRequestHandlerResult();
                            // Exceptions from the handler are logged by this inner catch, so they
                            // carry a message specific to Transmit instead of reaching the outer
                            // handler.
                            Task<TransmitRequestHandlerResult> rr = handler.Process();
                            try
                            {
                                result = await rr;
                            }
                            catch (Exception t)
                            {
                                Exception e = t;
                                LogManager.GetCurrentClassLogger().Debug("Processing Transmit threw Exception: " + e.Message);
                            }
                            break;
                        case "Input":
                            // The handler receives the whole root and the InputRequest element;
                            // that element is null if the request has none.
                            InputRequestHandler handlerInput = new InputRequestHandler
                            {
                                PAXMsgReceiver = this,
                                Root = request.Root,
                                InputRequest = request.Root.XPathSelectElement("./InputRequest")
                            };
                            handlerInput.Process();
                            break;
                        case "Display":
                            string displayText = request.Root.XPathSelectElement("./DisplayRequest/DisplayOutput/OutputContent/OutputText").Value;
                            // OutputText is a comma-separated severity and message; for example
                            // "2,Insert card" gives severity 2 with the text "Insert card".
                            string[] displayParameters = displayText.Split(',');

                            string messageText = "";
                            // The OutputText can be a just a status message with no severity
                            if (displayParameters.Length == 1)
                            {
                                messageText = displayParameters[0];
                                // A lone status message such as "Approved" gets severity -1, which
                                // Int32.Parse below reads back.
                                displayParameters[0] = "-1";
                            }
                            else
                            {
                                // "1,Please wait, processing" yields "Please wait processing",
                                // with parts 1 and 2 joined using their own spacing; any parts
                                // after the third are dropped.
                                messageText = displayParameters[1];
                                // Some status messages are split into two pieces rejoin them
                                if (displayParameters.Length > 2) messageText += displayParameters[2];
                            }
                            // Messages can contain embedded double-quote characters: replace them with spaces
                            messageText = messageText.Replace('"', ' ');

                            // If the first field is not an integer, Int32.Parse throws
                            // FormatException, which the outer catch logs without raising a
                            // display event.
                            this.EventIf.TerminalDisplayEvent(Int32.Parse(displayParameters[0]), messageText);
                            break;
                        default:
                            // An unrecognized category is shown as a severity-0 display message
                            // that names the category, and no reply is sent.
                            this.EventIf.TerminalDisplayEvent(0, $"Unhandled message from terminal: {aMessageCategory.Value}");
                            break;
                    }
                }
                catch (Exception ex)
                {
                    // request is still null here when parsing itself failed, so in that case the
                    // log line shows no message body.
                    LogManager.GetCurrentClassLogger().Debug($"{ex.Message}\n{ex.StackTrace}\nwhile processing: {request}");
                }
            }
        }

        /// <summary>
        /// Builds a reply header from the request root. MessageClass, MessageCategory, SaleID and
        /// POIID are copied, while ProtocolVersion is fixed at 3.1 and MessageType at Response.
        /// </summary>
        public XElement GetResponseMsgHeader(XElement request)
        {
            string messageClass = request
                .XPathSelectElement("./MessageHeader")
                .Attribute("MessageClass").Value;

            // For MessageClass Device the DeviceID attribute is copied, and for any other class
            // ServiceID; the chosen attribute must exist on the request, or reading its Value
            // throws NullReferenceException.
            var responseHeader = new XElement("MessageHeader",
                new XAttribute("ProtocolVersion", "3.1"),
                new XAttribute("MessageClass", messageClass),
                new XAttribute("MessageCategory", request
                    .XPathSelectElement("./MessageHeader")
                    .Attribute("MessageCategory").Value),
                new XAttribute("MessageType", "Response"),
                messageClass == "Device" ?
                new XAttribute("DeviceID", request
                    .XPathSelectElement("./MessageHeader")
                    .Attribute("DeviceID").Value) :
                new XAttribute("ServiceID", request
                    .XPathSelectElement("./MessageHeader")
                    .Attribute("ServiceID").Value));
            // SaleID and POIID are added after the ID, so the attributes come out in the order
            // ProtocolVersion, MessageClass, MessageCategory, MessageType, DeviceID or ServiceID,
            // SaleID, POIID.
            responseHeader.Add(
                    new XAttribute("SaleID", request
                    .XPathSelectElement("./MessageHeader")
                    .Attribute("SaleID").Value),
                    new XAttribute("POIID", request
                    .XPathSelectElement("./MessageHeader")
                    .Attribute("POIID").Value)
                    );
            return responseHeader;
        }
    }

}
