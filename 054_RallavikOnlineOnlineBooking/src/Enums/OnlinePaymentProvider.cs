namespace Rallavik.Online.OnlineBooking.Enums
{
    /// <summary>
    /// The provider of an online payment (OnlinePaymentLog's). PayEx is the one provider whose payments
    /// the online booking handles (its callback contract, sessions and invoices); no number is given anywhere, so it is the first.
    /// </summary>
    public enum OnlinePaymentProvider
    {
        PayEx
    }
}
