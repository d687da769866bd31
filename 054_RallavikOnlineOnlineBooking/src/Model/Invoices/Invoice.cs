using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model.Journal;

namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    /// <summary>
    /// Class representing an invoice
    /// </summary>
    [DataContract]
    public class Invoice : IEntity<int>
    {
        /// <summary>
        /// Invoice ID
        /// </summary>
        [DataMember(Order = 0)]
        public int Id { get; set; }

        /// <summary>
        /// Invoice number
        /// </summary>
        [DataMember(Order = 1)]
        public int Number { get; set; }

        /// <summary>
        /// The customer id
        /// </summary>
        [DataMember(Order = 2)]
        public int CustomerId { get; set; }

        /// <summary>
        /// Receiving business clinic ID
        /// </summary>
        [DataMember(Order = 3)]
        public int BusinessId { get; set; }

        /// <summary>
        /// Employee who exports or prints the invoice
        /// </summary>
        [DataMember(Order = 4)]
        public int EmployeeId { get; set; }

        /// <summary>
        /// OCR number for invoice
        /// </summary>
        [DataMember(Order = 5)]
        public string OcrNumber { get; set; }

        /// <summary>
        /// Invoice date
        /// </summary>
        [DataMember(Order = 6)]
        public DateTime InvoiceDate { get; set; }

        /// <summary>
        /// Due date for invoice payment
        /// </summary>
        [DataMember(Order = 7)]
        public DateTime DueDate { get; set; }

        /// <summary>
        /// Invoice status
        /// </summary>
        [DataMember(Order = 8)]
        public InvoiceStatus Status { get; set; }

        /// <summary>
        /// The total amount of the invoice if it is fully paid, 0 if not
        /// </summary>
        [DataMember(Order = 9)]
        public decimal PaidAmount { get; set; }

        /// <summary>
        /// Amount still owed. It is stored, not derived here, so the caller keeps it in step with
        /// PaidAmount and FullyPaid.
        /// </summary>
        [DataMember(Order = 10)]
        public decimal RemainingAmount { get; set; }

        /// <summary>
        /// Flags whether or not the invoice is fully paid or not
        /// </summary>
        [DataMember(Order = 11)]
        public bool FullyPaid { get; set; }

        /// <summary>
        /// Invoiced items
        /// </summary>
        [DataMember(Order = 12)]
        public List<InvoicedItem> InvoicedItems { get; set; } = new();

        /// <summary>
        /// The source database id
        /// </summary>
        [DataMember(Order = 13)]
        public Guid DatabaseId { get; set; }
        /// <summary>
        /// Personal number of the business receiving the invoice
        /// </summary>
        [DataMember(Order = 14)]
        public string PersonalNumber { get; set; }
        /// <summary>
        /// Organisation number of the business receiving the invoice
        /// </summary>
        [DataMember(Order = 15)]
        public string OrganizationNumber { get; set; }

        /// <summary>
        /// Invoice type
        /// </summary>
        [DataMember(Order = 16)]
        public int Type { get; set; }

        /// <summary>
        /// Name of the receiving organisation, sent with the invoice.
        /// </summary>
        [DataMember(Order = 17)]
        public string OrganizationName { get; set; }

        [DataMember(Order = 18)]
        public string OrganizationPhoneNumber { get; set; }

        /// <summary>
        /// The contact for the receiving organisation
        /// </summary>
        [DataMember(Order = 19)]
        public OrganizationContact Organization { get; set; }

        /// <summary>
        /// Virtual so subtypes can show the number in another format. By default it is the plain
        /// integer, for example 1042 gives "1042".
        /// </summary>
        public virtual string FormattedInvoiceNumber => Number.ToString();

        #region Calculated properties that are not stored in DB

        /// <summary>
        /// Sum of row amounts excluding VAT. It is recomputed on each read and is 0 when there are
        /// no rows.
        /// </summary>
        public decimal TotalCost => InvoicedItems.Sum(i => i.Amount);

        /// <summary>
        /// Each row's share already includes its VAT. For example a row of 100 with 60 insured at
        /// 25% gives 40 + 25 = 65.
        /// </summary>
        public decimal TotalPatientShare => InvoicedItems.Sum(i => i.PatientShare);

        /// <summary>
        /// Sum of the insured amounts excluding VAT, over all rows.
        /// </summary>
        public decimal TotalSocialInsuranceShare => InvoicedItems.Sum(i => i.SocialInsuranceAmount);

        [Obsolete("This property depends on there being two distinct Vat rates. Since that may change, that is not nescessarily true.")]
        public decimal Vat1 => InvoicedItems.Where(i => i.VatRate == LowVatRate).Sum(i => i.VAT);

        [Obsolete("This property depends on there being two distinct Vat rates. Since that may change, that is not nescessarily true.")]
        public decimal Vat2 => InvoicedItems.Where(i => i.VatRate == HighVatRate).Sum(i => i.VAT);

        /// <summary>
        /// Sums row amounts, not VAT, for rows at the 12% rate.
        /// </summary>
        [Obsolete("This property depends on there being two distinct Vat rates. Since that may change, that is not nescessarily true.")]
        public decimal AmountExcludingVat1 => InvoicedItems.Where(i => i.VatRate == LowVatRate).Sum(i => i.Amount);

        [Obsolete("This property depends on there being two distinct Vat rates. Since that may change, that is not nescessarily true.")]
        public decimal AmountExcludingVat2 => InvoicedItems.Where(i => i.VatRate == HighVatRate).Sum(i => i.Amount);

        /// <summary>
        /// Only rows whose rate equals this integer exactly are counted in the rate-specific sums.
        /// </summary>
        [Obsolete("Hard coded Vat rate will cause bugs when the Vat rate change. Use calculation of Vat sums from journal rows instead. Remove this constant once Cytevex have migrated awasy from current API")]
        private const int LowVatRate = 12;
        [Obsolete("Hard coded Vat rate will cause bugs when the Vat rate change. Use calculation of Vat sums from journal rows instead. Remove this constant once Cytevex have migrated awasy from current API")]
        private const int HighVatRate = 25;

        /// <summary>
        /// Lets callers of the fixed-rate API read which rate each numbered sum refers to.
        /// </summary>
        public int VatRate1 => LowVatRate;
        public int VatRate2 => HighVatRate;

        /// <summary>
        /// Add an invoiced item to the object. Does not save to the database.
        /// </summary>
        /// <param name="item"></param>
        public void Add(InvoicedItem item)
        {
            // Rejects null so that the sums and LINQ queries never meet a null row.
            if(item is null)
            {
                throw new ArgumentNullException(nameof(item));
            }

            // This changes only the in-memory list, and the calculated totals show the new row at
            // once.
            InvoicedItems.Add(item);
        }

        /// <summary>
        /// Any text other than whitespace counts as an OCR reference. Null, empty and blank do not.
        /// </summary>
        public bool UseOcr => !string.IsNullOrWhiteSpace(OcrNumber);

        /// <summary>
        /// Gets a summary of VAT. 
        /// Items that does not contribute to VAT will be excluded and lead to this not summing up to total VAT amount.
        /// </summary>
        public IEnumerable<VatSum> VatSums => InvoicedItems
            .Where(i => ContributesToVat(i.RecordEntryType))
            .GroupBy(g => g.VatRate)
            .Select(s => new VatSum
            {
                Rate = s.Key,
                AmountExVat = s.Sum(item => item.Amount),
                AmountIncVat = s.Sum(item => item.Amount + item.VAT),
                Vat = s.Sum(item => item.VAT)
            });

        /// <summary>
        /// Rows whose journal code is in this list are left out of VatSums, so the rate totals can
        /// be lower than the sum of all row VAT.
        /// </summary>
        private bool ContributesToVat(short recordTypeCode)
        {
            // Any code not listed counts toward VAT, so a new non-VAT code must be added here to
            // be excluded.
            switch (recordTypeCode)
            {
                case JournalEntryCode.PaymentCash:
                case JournalEntryCode.PaymentPostTranfer:
                case JournalEntryCode.PaymentBankTransfer:
                case JournalEntryCode.PaymentCard:
                case JournalEntryCode.Depreciation:
                case JournalEntryCode.ReminderFee:
                case JournalEntryCode.VatLow:
                case JournalEntryCode.VatHigh:
                case JournalEntryCode.TransferPaymentSource:
                    return false;
                default:
                    return true;
            }
        }


        #endregion

        /// <summary>
        /// Only a positive subscription id counts. Null and 0 are both treated as no subscription.
        /// </summary>
        public bool ContainsSubscription()
        {
            return InvoicedItems.Any(item => item.SubscriptionId is not null and > 0);
        }

        /// <summary>
        /// Compares the raw Type integer with both term invoice enum values, so either one
        /// qualifies.
        /// </summary>
        public bool IsTermInvoice => Type is (int)InvoiceTypes.TermInvoice or (int)InvoiceTypes.TermDefault;
    }
}
