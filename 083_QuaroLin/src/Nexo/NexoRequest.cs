using System;
using System.Linq;
using System.Xml.Linq;

namespace QuaroLin.Nexo
{
    /// <summary>
    /// Builds the nexo XML envelope: a MessageHeader followed by an empty body element named after
    /// the category. Subclasses fill that body through _request.
    /// </summary>
    internal class NexoRequest
    {
        internal XElement _request;
        public virtual XElement Request
        {
            get { return _request; }
        }

        /// <summary>
        /// Service-class request. For example, category "Payment" produces a body element named
        /// "PaymentRequest". SaleID is always 1.
        /// </summary>
        public NexoRequest(string category, string msgClass, string serviceId, string poiid)
        {
            _request =
               new XElement("SaleToPOIRequest",
                   new XElement("MessageHeader",
                       // Mandatory format for macro headers
                       // Nexo:2652
                       new XAttribute("ProtocolVersion", "3.1"),
                       new XAttribute("MessageClass", "Service"),
                       new XAttribute("MessageCategory", category),
                       // Nexo:2640
                       new XAttribute("MessageType", "Request"),
                       new XAttribute("ServiceID", serviceId),
                       // Nexo:2655
                       // All requests have a sale and POI ID. 
                       // Only requests sent to devices actually use this.
                       new XAttribute("SaleID", 1),
                       new XAttribute("POIID", poiid)),
                   new XElement(category + "Request"));
        }

        /// <summary>
        /// Device-class variant. It differs from the service constructor only by MessageClass
        /// "Device" and the added DeviceID attribute. Keep the two headers in step when either one
        /// changes.
        /// </summary>
        public NexoRequest(string category, string msgClass, string serviceId, string deviceId, string poiid)
        {
            _request =
               new XElement("SaleToPOIRequest",
                   new XElement("MessageHeader",
                       // Mandatory format for macro headers
                       // Nexo:2652
                       new XAttribute("ProtocolVersion", "3.1"),
                       new XAttribute("MessageClass", "Device"),
                       new XAttribute("MessageCategory", category),
                       // Nexo:2640
                       new XAttribute("MessageType", "Request"),
                       new XAttribute("ServiceID", serviceId),
                       new XAttribute("DeviceID", deviceId),
                       // Nexo:2655
                       // All requests have a sale and POI ID. 
                       // Only requests sent to devices actually use this.
                       new XAttribute("SaleID", 1),
                       new XAttribute("POIID", poiid)),
                   new XElement(category + "Request"));
        }

        /// <summary>
        /// Create output content for a message to be printed from the POS lines of text.
        /// The message will be broken into lines of text. 
        /// Characters that delimits the begining and end of
        /// each line of text is set by 'lineseparator'.
        /// </summary>
        /// <param name="message">Text to be added</param>
        /// <param name="xelement">Element to append text to</param>
        /// <param name="lineseparator">Line begins and ends with this token, default is '|'</param>
        protected void addOutputText(string message, ref XElement xelement,
         char lineseparator = '|')
        {
            // Split lines into separate items in the array.
            var lines = message.Split(lineseparator);

            // Split keeps empty entries, so "|a|b|" becomes four OutputText elements: "", "a", "b"
            // and "". A message with no separator yields one element. The message must not be
            // null.
            foreach (var l in lines)
            {
                // Add line as an output text item (OutputContent) to 'Response'. 
                xelement.Add(
                    new XElement("OutputText", l));
            }
        }

    }
}
