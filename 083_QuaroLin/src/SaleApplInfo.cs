using System;
using System.Linq;
using NLog;

namespace QuaroLin
{
    /// <summary>
    /// These configuration parameters are used when initializing Nexo application information.
    /// All items are optional. Nexo allows terminals to limit which capabilities a Sales Station (POS)
    /// can support.
    /// </summary>
    public class SaleApplInfo
    {
        /// <summary>
        /// Given name of the system. Examples: "Catering system","Kiosk","Lane purchase",...
        /// </summary>
        public string ProviderIdentification { get; set; }

        /// <summary>
        /// Public name of the company.
        /// </summary>
        public string ApplicationName { get; set; }

        /// <summary>
        /// Version of the QuaroLin. Example: "1.0.0.2"
        /// </summary>
        /// 
        public string SoftwareVersion { get; set; }

        /// <summary>
        /// Sales station identification. Must be unique from each SaleToPOIRequest. Example: "Sales station #1".
        /// </summary>
        /// 
        public string POIID { get; set; }

        /// <summary>
        /// SALE CAPABILITIES
        /// Specifies which features the Sales Station (POS) supports. 
        /// Defaults to a standard set of POS capabilities. 
        /// </summary>
        private string saleCapabilities;
        /// <summary>
        /// A null backing field means "use the default list", so assigning null restores the
        /// default. An empty string is stored and returned as is.
        /// </summary>
        public string SaleCapabilities
        {
            // Default capabilities
            get
            {
                // Only null triggers the default; an empty or whitespace value set by the caller
                // is sent unchanged.
                if (saleCapabilities == null)
                {
                    // Builds nine capability names from the enum member names, joined by single
                    // spaces. There is no trailing space after the last one, CustomerError. If an
                    // entry is added or moved, keep the separator on every item except the final
                    // one.
                    return (
                        // Receives updates of cashier state.
                        String.Format("{0} ", SaleCapabilitiesEnum.CashierStatus) +

                        // Able to display errors related to the cashier function.
                        String.Format("{0} ", SaleCapabilitiesEnum.CashierError) +

                        // Able to display information/text to the cashier.
                        String.Format("{0} ", SaleCapabilitiesEnum.CashierDisplay) +

                        // Sales Station is able to process POIReplicationRequest.
                        String.Format(
                            "{0} " +
                            "{1} " +
                            "{2} " +
                            "{3} ",
                            SaleCapabilitiesEnum.POIReplication,
                            SaleCapabilitiesEnum.CustomerAssistance,
                            SaleCapabilitiesEnum.CashierInput,
                            SaleCapabilitiesEnum.CustomerDisplay
                            ) +

                        // Able to print a receipt information half line at a time.
                        // Using printer (SaleItem X) from OutputContent.
                        String.Format("{0} ", SaleCapabilitiesEnum.PrinterReceipt) +

                        // Receives and handles errors related to the customer function.
                        String.Format("{0}", SaleCapabilitiesEnum.CustomerError)
                    );
                }
                else
                    return saleCapabilities;
            }
            set
            {
                // Stores the value without validation. The terminal receives whatever
                // space-separated list is assigned here.
                saleCapabilities = value;
            }
        }

        /// <summary>
        /// Specifies the transaction environment in which the Sales Station(POS) 
        /// operates.
        /// </summary>
        public SaleTerminalEnvironment SaleTerminalEnvironment { get; set; }

        /// <summary>
        /// Language in which the application should to be initialized.
        /// </summary>
        public OperatorLanguages OperatorLanguage { get; set; } = OperatorLanguages.undefined;
    }
}
