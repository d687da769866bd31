/*
 * Builds an EnableService request entirely in the constructor. Without abort it starts a
 * transaction with CardAcquisition enabled; with abort it only sets TransactionAction to
 * AbortTransaction.
 */
using System.Xml.Linq;
using System.Xml.XPath;

namespace QuaroLin.Nexo
{
    class EnableServiceRequest : NexoRequest
    {
        public EnableServiceRequest(string serviceId, string poiid, bool abort = false) :base("EnableService", "Service", serviceId, poiid)
        {
            if (!abort)
            {
                _request.XPathSelectElement("./EnableServiceRequest").Add(
                    new XAttribute("TransactionAction", "StartTransaction")
                    , new XElement("ServicesEnabled", "CardAcquisition")
                );
            }
            else
            {
                _request.XPathSelectElement("./EnableServiceRequest").Add(
                    new XAttribute("TransactionAction", "AbortTransaction")
                );
            }
        }

        /// <summary>
        /// Because the content is fixed at construction, reading Request any number of times
        /// returns the same unchanged element.
        /// </summary>
        public override XElement Request
        {
            get
            {
                return _request; // as is.
            }
        }
    }
}
