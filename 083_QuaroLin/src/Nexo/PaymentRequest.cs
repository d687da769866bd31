/*
 * Builds a Payment service request from an IPaymentTransaction and the amounts set on this object.
 * Reading Request first records the message header on the transaction. It then appends SaleData, a
 * PaymentTransaction holding AmountsReq, and PaymentData. Finally it adds the optional acquirer
 * data, split flag, sale items, card acquisition reference and payment instrument. TransactionObj
 * and all properties must be set before that read, and each read appends again.
 */
using System;
using System.Globalization;
using System.Xml.Linq;
using System.Xml.XPath;

namespace QuaroLin.Nexo
{
    class PaymentRequest : NexoRequest
    {
        public IPaymentTransaction TransactionObj { get; set; }
        public string TransactionID { get; set; }
        public decimal RequestedAmount { get; set; }
        [System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)]
		private decimal  cashback = decimal.Zero;
		public decimal Cashback {
			get { return this.cashback; }
			set { this.cashback = value; }
		}
		public PaymentTypes PaymentType { get; set; }
        public string Currency { get; set; }
        public XElement CardAcquisitionReference { get; set; }
        public XElement PaymentInstrument { get; set; }

        public PaymentRequest(string serviceId, string poiid) : base("Payment", "Service", serviceId, poiid)
        {
        }
        public override XElement Request
        {
            get
            {
                TransactionObj.AbortableServiceMessageHeader = _request.XPathSelectElement("./MessageHeader");
                // Amounts use en-US formatting, so the decimal separator is a dot with no
                // grouping; for example, 1234.50m becomes "1234.50". A null Currency makes the
                // XAttribute constructor throw ArgumentNullException.
                _request.XPathSelectElement("./PaymentRequest")
                    .Add(
                       new XElement("SaleData",
                            new XAttribute("TokenRequestedType", "Customer"),
                            new XElement(TransactionObj.SaleTransactionID)
                       ),
                        new XElement("PaymentTransaction",
                            new XElement("AmountsReq",
                                new XAttribute("RequestedAmount", RequestedAmount.ToString(new CultureInfo("en-US"))),
                                new XAttribute("CashBackAmount", Cashback.ToString(new CultureInfo("en-US"))),
                                new XAttribute("Currency", Currency)
                            )
                        ),
                        new XElement("PaymentData",
                            new XAttribute("PaymentType", PaymentType.ToString())
                        )
                    );
                // AcquirerData is returned Base64 encoded, or empty when nothing was set, so the
                // element is left out in that case.
                if (!String.IsNullOrEmpty(TransactionObj.SaleToAcquirerData.AcquirerData))
                {
                    _request.XPathSelectElement("./PaymentRequest/SaleData").Add(new XElement("SaleToAcquirerData", TransactionObj.SaleToAcquirerData.AcquirerData));
                }
                if (TransactionObj.SplitPayment)
                {
                    // Added only when true, and LINQ to XML writes the bool as "true".
                    _request.XPathSelectElement("./PaymentRequest/PaymentData").Add(new XAttribute("SplitPaymentFlag", TransactionObj.SplitPayment));
                }
                if (TransactionObj.SaleItems.Count > 0)
                {
                    foreach(var si in TransactionObj.SaleItems)
                    {
                        // Items are appended in list order after AmountsReq inside
                        // PaymentTransaction.
                        _request.XPathSelectElement("./PaymentRequest/PaymentTransaction").Add(si.XML());
                    }
                }
                if (CardAcquisitionReference != null)
                {
                    // If this element already has a parent, Add inserts a copy; otherwise the
                    // element itself becomes part of the request.
                    _request.XPathSelectElement("./PaymentRequest/PaymentData").Add(
                         CardAcquisitionReference
                    );
                }
                if (PaymentInstrument != null)
                {
                    _request.XPathSelectElement("./PaymentRequest/PaymentData").Add(
                         PaymentInstrument
                    );
                }
                return _request;
            }
        }
    }
}
