/*
 * Builds a refund as a PaymentRequest with PaymentType set to Refund, so the message body is still
 * a PaymentRequest element. Its own Request replaces the payment layout: it writes no cashback,
 * acquirer data, split flag, sale items or payment instrument. It can instead add a reference to
 * an original transaction.
 */
using System.Globalization;
using System.Xml.Linq;
using System.Xml.XPath;

namespace QuaroLin.Nexo
{
    class RefundRequest : PaymentRequest
    { 
        public XElement OriginalPOITransaction { get; set; }

        public RefundRequest(string serviceId, string poiid) : base(serviceId, poiid)
        {
            // Set in the constructor, so it holds unless a caller changes PaymentType before
            // reading Request.
            this.PaymentType = PaymentTypes.Refund;
        }

        public override XElement Request
        {
            get
            {
                TransactionObj.AbortableServiceMessageHeader = _request.XPathSelectElement("./MessageHeader");
                // Queried as ./PaymentRequest because the PaymentRequest constructor passes
                // "Payment" as the message name.
                _request.XPathSelectElement("./PaymentRequest")
                    .Add(
                       new XElement("SaleData",
                            new XAttribute("TokenRequestedType", "Customer"),
                            new XElement(TransactionObj.SaleTransactionID)
                       ),
                        new XElement("PaymentTransaction",
                            new XElement("AmountsReq",
                                new XAttribute("RequestedAmount", RequestedAmount.ToString(new CultureInfo("en-US"))),
                                new XAttribute("Currency", Currency)
                            )
                        ),
                        new XElement("PaymentData",
                            new XAttribute("PaymentType", PaymentType.ToString())
                        )
                    );
                // With an original POI transaction, that element goes under PaymentTransaction and
                // a Mobile PaymentInstrumentData is added to PaymentData, ahead of any card
                // acquisition reference.
                if (OriginalPOITransaction != null)
                {
                    _request.XPathSelectElement("./PaymentRequest/PaymentTransaction").Add(OriginalPOITransaction);
                    _request.XPathSelectElement("./PaymentRequest/PaymentData").Add(
                        new XElement("PaymentInstrumentData",
                            new XAttribute("PaymentInstrumentType", "Mobile")
                        )
                    );
                }
                if (CardAcquisitionReference != null)
                {
                    _request.XPathSelectElement("./PaymentRequest/PaymentData").Add(
                         CardAcquisitionReference
                    );
                }
                return _request;
            }
        }
    }
}
