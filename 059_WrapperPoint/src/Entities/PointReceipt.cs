namespace WrapperPoint.Entities
{
    /// <summary>
    /// Reciept message container for a transaction <FS>, i.e consists of interaction between connected POS and a card terminal
    /// </summary>
    public class PointReceipt : PointResponse
    {
        public string Message { get; set; }

        /// <summary>
        /// Holds the receipt text as received; MessageID is not set here.
        /// </summary>
        public PointReceipt(string message)
        {
            Message = message;
        }
    }
}
