/*
 * Builds a TransactionStatus service request with no content of its own; Request returns the
 * inherited _request unchanged on every read.
 */
using System.Xml.Linq;
using System.Xml.XPath;

namespace QuaroLin.Nexo
{
    class TransactionStatusRequest : NexoRequest
    {
        public TransactionStatusRequest(string serviceId, string poiid) : base("TransactionStatus", "Service", serviceId, poiid)
        {
        }
        public override XElement Request
        {
            get
            {
                _request.XPathSelectElement("./TransactionStatusRequest");
                return _request;
            }
        }
    }
}
