/*
 * Builds a Reversal service request for a merchant cancel. Reading Request appends a fixed
 * ReversalReason and a copy of OriginalTransaction.
 */
using System.Xml.Linq;
using System.Xml.XPath;

namespace QuaroLin.Nexo
{
    class ReversalRequest : NexoRequest
    {
        public XElement OriginalTransaction { get; set; }

        public ReversalRequest(string serviceId, string poiid) : base("Reversal", "Service", serviceId, poiid)
        {
        }

        public override XElement Request
        {
            get
            {
                // The XElement copy constructor leaves the caller's OriginalTransaction element
                // unattached to this request.
                _request.XPathSelectElement("./ReversalRequest")
                    .Add(
                        new XAttribute("ReversalReason", "MerchantCancel"),
                        new XElement(OriginalTransaction)
                    );
                return _request;
            }
        }
    }
}
