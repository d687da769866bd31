/*
 * Describes one logged online payment as a serializable data-contract entity keyed by an int Id,
 * recording the payment provider, invoice, a database Guid and the payment URI, each marked
 * required for validation.
 */
#region Using Directives

using System;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Enums;

#endregion Using Directives

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// OnlinePaymentsLog
    /// </summary>
    [DataContract]
    public class OnlinePaymentLog : IEntity<int>
    {
        #region Properties

        /// <summary>
        /// DataMember Order values 1 to 5 fix the serialized member sequence, so renumbering or
        /// inserting members changes the contract.
        /// </summary>
        [Required]
        [DataMember(Order = 1)]
        public int Id { get; set; }

        [Required]
        [DataMember(Order = 2)]
        public OnlinePaymentProvider PaymentProvider { get; set; }

        [Required]
        [DataMember(Order = 3)]
        public int InvoiceId { get; set; }

        [Required]
        [DataMember(Order = 4)]
        public Guid DatabaseId { get; set; }

        [Required]
        [DataMember(Order = 5)]
        public string PaymentUri { get; set; }

        #endregion Properties
    }
}
