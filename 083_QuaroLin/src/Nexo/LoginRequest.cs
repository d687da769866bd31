/*
 * Builds a Login service request whose fixed part comes from a SaleApplInfo and the current local
 * time, set up in the constructor. Operator and shift attributes are added only when Request is
 * read, so OperatorID and ShiftNumber must be set before that read.
 */
using System;
using System.Globalization;
using System.Xml.Linq;
using System.Xml.XPath;

namespace QuaroLin.Nexo
{
    class LoginRequest : NexoRequest
    {
        public string SaleCapabilities { get; set; }
        public string OperatorID { get; set; }
        public string ShiftNumber { get; set; }

        /// <summary>
        /// saleApplInfo is dereferenced right away, so a null argument throws during construction.
        /// </summary>
        public LoginRequest(string serviceId, string poiid, SaleApplInfo saleApplInfo) :base("Login", "Service", serviceId, poiid)
        {
            var tNow = DateTimeOffset.Now;
            // The sortable "s" pattern gives the same yyyy-MM-ddTHH:mm:ss form under every
            // culture, and "zzz" appends the UTC offset, such as +02:00.
            var dg = tNow.ToString("s", CultureInfo.CurrentCulture) + tNow.ToString("zzz", CultureInfo.InvariantCulture);

            _request.XPathSelectElement("./LoginRequest")
				.Add(
					new XAttribute("OperatorLanguage", saleApplInfo.OperatorLanguage.ToString()),
					new XElement("DateTime", dg),
					new XElement("SaleSoftware",
						new XAttribute("ProviderIdentification", saleApplInfo.ProviderIdentification),
						new XAttribute("ApplicationName", saleApplInfo.ApplicationName),
						new XAttribute("SoftwareVersion", saleApplInfo.SoftwareVersion)
					),
					new XElement("SaleTerminalData",
						new XAttribute("TerminalEnvironment", saleApplInfo.SaleTerminalEnvironment.ToString()),
						new XElement("SaleCapabilities", saleApplInfo.SaleCapabilities.ToString()),
						new XElement("SaleProfile",
							new XAttribute("GenericProfile", "Extended"),
							new XElement("ServiceProfiles",
								"Loyalty PIN CardReader"
							)
						)
					)
				)
            ;
        }
        public override XElement Request
        {
            get
            {
                // Each non-empty value is added on every read. A second read with a value set
                // throws InvalidOperationException, because an element cannot hold two attributes
                // of the same name.
                if (!String.IsNullOrEmpty(OperatorID))
                {
                    _request.XPathSelectElement("./LoginRequest").Add(new XAttribute("OperatorID", OperatorID));
                }
                if (!String.IsNullOrEmpty(ShiftNumber))
                {
                    _request.XPathSelectElement("./LoginRequest").Add(new XAttribute("ShiftNumber",ShiftNumber));
                }
                return _request;
            }
        }
    }
}
