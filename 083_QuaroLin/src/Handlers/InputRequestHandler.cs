/*
 * Answers a terminal input request by asking the local user for a yes/no confirmation. Process
 * raises RequestForConfirmationEvent with itself as the callback and blocks until Confirmation
 * runs. It then builds an InputResponse holding the answer, stores it on
 * PAXMsgReceiver.WorkerParameters and signals that worker's wait handle.
 */
using System;
using System.Text;
using System.Threading;
using System.Xml.Linq;
using System.Xml.XPath;

namespace QuaroLin.Handlers
{
    internal class InputRequestHandler : IConfirmationResult
    {
        private EventWaitHandle waitHandle;
        private Boolean conf = false;
        public XElement Root { get; set; }
        public XElement InputRequest { get; set; }
        public IPAXMsgReceiver PAXMsgReceiver { get; set; }

        public void Process()
        {
            //Display Request
            String message = InputRequest.XPathSelectElement("DisplayOutput/OutputContent/OutputText").Value;

            // Created before the event is raised, because Confirmation sets it and can run as soon
            // as the event fires.
            waitHandle = new ManualResetEvent(false);
            //display asking for confirmation with yes and no key.
            PAXMsgReceiver.EventIf.RequestForConfirmationEvent(message, this);

            // Polls every 100 ms with no timeout, so Process returns only after Confirmation has
            // run.
            while (!waitHandle.WaitOne(100))
            {
                //do nothing, wait for the response
            }

            waitHandle.Close();
            waitHandle.Dispose();

            //Input Response
            XElement Response = new XElement("SaleToPOIResponse",
                this.PAXMsgReceiver.GetResponseMsgHeader(Root), //header
                new XElement("InputResponse",
                    new XElement("InputResult",
                        new XAttribute("InfoQualify", "Input"),
                        new XAttribute("Device", "CashierInput"),
                        new XElement("Response",
                            new XAttribute("Result", "Success")),
                        new XElement("Input",
                            new XAttribute("InputCommand", "GetConfirmation"),
                            new XElement("ConfirmedFlag", conf.ToString().ToLower())))));

            // Stored before WaitHandle.Set so the released thread finds it; Result is always
            // Success, and ConfirmedFlag is "true" or "false".
            this.PAXMsgReceiver.WorkerParameters.ResponseMessage = new NexoMessage()
            {
                Payload = Encoding.UTF8.GetBytes(Response.ToString()),
            };

            //trigger a signal so that the waiting thread can continue
            this.PAXMsgReceiver.WorkerParameters.WaitHandle.Set();
        }

        public void Confirmation(Boolean confirmed)
        {
            // conf is written before the signal, so Process reads the confirmed value when it
            // wakes.
            conf = confirmed;
            waitHandle.Set(); //Update and signal the confirmation
        }
    }
}
