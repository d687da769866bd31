/*
 * Holds one partial payment of an invoice as an int-keyed entity: due date, amount, paid and
 * remaining sums, a fully-paid flag and two balances.
 */
using System.Runtime.Serialization;
using System;

namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    [DataContract]
    public class PartialInvoice : IEntity<int>
    {
        [DataMember(Order = 0)]
        public int Id { get; set; }

        [DataMember(Order = 1)]
        public DateTime DueDate { get; set; }
        
        [DataMember(Order = 2)]
        public decimal Amount { get; set; }
        
        [DataMember(Order = 3)]
        public decimal PaidAmount { get; set; }
        
        [DataMember(Order = 4)]
        public decimal RemainingAmount { get; set; }

        [DataMember(Order = 5)]
        public bool FullyPaid { get; set; }

        /// <summary>
        /// StartBalance and EndBalance have no DataMember, so DataContractSerializer leaves them
        /// out while the numbered members keep their Order.
        /// </summary>
        public decimal StartBalance { get; set; }

        public decimal EndBalance { get; set; }
    }
}
