/*
 * Builds an Abort service request that points at an earlier message. Reading Request appends a
 * MessageReference copied from the attributes of AbortableServiceMessageHeader, then an
 * AbortReason, so the header must be set before that read.
 */
using NLog;
using System;
using System.Xml.Linq;
using System.Xml.XPath;

namespace QuaroLin.Nexo
{
    class AbortRequest : NexoRequest
    {
        public XElement AbortableServiceMessageHeader { get; set; }
        /// <summary>
        /// Written as the AbortReason element text unless changed before Request is read.
        /// </summary>
        public string AbortReason { get; set; } = "Abort by cashier";

        public AbortRequest(string serviceId, string poiid) : base("Abort", "Service", serviceId, poiid)
        {
        }
        public override XElement Request
        {
            get
            {
                // An attribute missing from the header comes back as null, and the XElement
                // constructor skips null content, so MessageReference holds only the attributes
                // that are present.
                _request.XPathSelectElement("./AbortRequest").Add(
                    new XElement("MessageReference",
                        AbortableServiceMessageHeader.Attribute("MessageCategory"),
                        AbortableServiceMessageHeader.Attribute("ServiceID"),
                        AbortableServiceMessageHeader.Attribute("SaleID"),
                        AbortableServiceMessageHeader.Attribute("POIID")
                    ),
                    new XElement("AbortReason", AbortReason)
                );


                return _request;
            }
        }
    }
}
