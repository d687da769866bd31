/*
 * Callback payload implementing ICallback that holds payment and transaction references as strings
 * and numbers, plus invoice id and database Guid.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Model.PayEx
{
    public class PayExCheckoutCallback : ICallback
    {
        public string Payment { get; set; }
        public int PaymentNumber { get; set; }
        public string Transaction { get; set; }
        public int TransactionNumber { get; set; }
        public int InvoiceId { get; set; }
        public Guid DatabaseId { get; set; }
    }
}
