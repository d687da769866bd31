/*
 * Pairs a string Id with a payment session string.
 */
using System.ComponentModel.DataAnnotations;

namespace Rallavik.Online.OnlineBooking.Model.PayEx
{
    public class PayExPaymentSession
    {
        public string Id { get; set; }
        public string PaymentSession { get; set; }
    }
}
