namespace Rallavik.Online.OnlineBooking.Model.PayEx
{
    /// <summary>
    /// A payment provider's call back about a payment (implemented by PayExCheckoutCallback alone;
    /// the callback contract takes it with the database and invoice it concerns).
    /// </summary>
    public interface ICallback
    {
    }
}
