namespace Rallavik.Online.OnlineBooking.Enums
{
    /// <summary>
    /// The provider of an online payment (written from OnlinePaymentLog). PayEx is the one provider whose payments
    /// this part handles (its callback contract, sessions and invoices); no number is given anywhere, so it is the first.
    /// </summary>
    public enum OnlinePaymentProvider
    {
        PayEx
    }
}
