namespace OpusPaymentNetDLL.PaymentSystem
{
    /// <summary>
    /// Address of a Worldline terminal (host of its REST API) and the sales location the payments
    /// are booked on, taken from the pay-terminal row (TerminalIP, MerchantNo).
    /// </summary>
    public class TerminalConfig
    {
        public string Ip { get; set; }
        public string SalesLocationId { get; set; }
    }
}
