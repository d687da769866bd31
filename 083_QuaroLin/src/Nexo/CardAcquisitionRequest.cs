/*
 * Builds a CardAcquisition service request from an IPaymentTransaction. Reading Request records
 * this message's header on the transaction, then appends SaleData with its sale transaction ID and
 * a CardAcquisitionTransaction for its PaymentType with a zero total.
 */
using System.Xml.Linq;
using System.Xml.XPath;

namespace QuaroLin.Nexo
{
    class CardAcquisitionRequest : NexoRequest
    {
        public IPaymentTransaction TransactionObj { get; set; }
        public CardAcquisitionRequest(string serviceId, string poiid) :base("CardAcquisition", "Service", serviceId, poiid)
        {
        }

        public override XElement Request
        {
            get
            {
                // Stored on the transaction so that an AbortRequest can later reference this
                // message.
                TransactionObj.AbortableServiceMessageHeader = _request.XPathSelectElement("./MessageHeader");

				_request.XPathSelectElement("./CardAcquisitionRequest")
					.Add(
						new XElement("SaleData",
							new XAttribute("TokenRequestedType", "Customer"),
							new XElement(TransactionObj.SaleTransactionID)
						),
						new XElement("CardAcquisitionTransaction",
							new XAttribute("PaymentType", TransactionObj.PaymentType),
							new XAttribute("TotalAmount", "0")
						)
					);
				return _request;
            }
        }
    }
}
