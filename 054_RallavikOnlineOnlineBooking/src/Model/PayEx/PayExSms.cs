using System;
using System.ComponentModel.DataAnnotations;

namespace Rallavik.Online.OnlineBooking.Model.PayEx
{
    /// <summary>
    /// Stored entity with an int key that ties an SMS to one invoice in one database. It records
    /// send and expiry times and a nullable click time that can stay unset.
    /// </summary>
    public class PayExSms : IEntity<int>
    {
        public int Id { get; set; }

        public Guid DatabaseId { get; set; }

        public int InvoiceId { get; set; }

        public int InvoiceNumber { get; set; }

        public DateTime Sent { get; set; }

        public DateTime Expire { get; set; }

        public DateTime? Click { get; set; }
    }
}
