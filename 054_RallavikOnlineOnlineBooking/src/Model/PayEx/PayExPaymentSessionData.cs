/*
 * Input for opening a payment session. Every property carries Required, so DataAnnotations
 * validation flags those that are null, and the string ones also when empty.
 */
using System.ComponentModel.DataAnnotations;

namespace Rallavik.Online.OnlineBooking.Model.PayEx
{
    public class PayExPaymentSessionData
    {
        [Required]
        public decimal Amount { get; set; }

        [Required]
        public decimal VatAmount { get; set; }

        [Required]
        public string Currency { get; set; }

        [Required]
        public string CallbackUrl { get; set; }

        [Required]
        public string Reference { get; set; }
    }
}
