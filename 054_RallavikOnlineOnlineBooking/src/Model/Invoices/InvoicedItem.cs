using System;
using System.Linq;
using System.Runtime.Serialization;
using Rallavik.Online.OnlineBooking.Model.Journal;

namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    /// <summary>
    /// Class representing one row in the invoice table
    /// </summary>
    [DataContract]
    public class InvoicedItem : IEntity<int>
    {
        /// <summary>
        /// Invoiced item ID
        /// </summary>
        [DataMember(Order = 0)]
        public int Id { get; set; }

        /// <summary>
        /// Date the invoice was created
        /// </summary>
        [DataMember(Order = 1)]
        public DateTime CreatedDate { get; set; }

        /// <summary>
        /// Date the treatment was performed
        /// </summary>
        [DataMember(Order = 2)]
        public DateTime? TreatedDate { get; set; }

        /// <summary>
        /// Text description of the invoiced item
        /// </summary>
        [DataMember(Order = 3)]
        public string Text { get; set; }


        /// <summary>
        /// Total amount EXCLUDING VAT
        /// </summary>
        [DataMember(Order = 4)]
        public decimal Amount { get; set; }

        /// <summary>
        /// VAT rate 
        /// </summary>
        [DataMember(Order = 5)]
        public int VatRate { get; set; }

        /// <summary>
        /// SocialInsuranceAmount=Total do not include VAT.
        /// </summary>
        [DataMember(Order = 6)]
        public decimal SocialInsuranceAmount { get; set; }

        /// <summary>
        /// Product code from IAdult used for payments
        /// </summary>
        [DataMember(Order = 7)]
        public string ProductNumber { get; set; }

        /// <summary>
        /// Tooth number (teeth / tandlistans siffra)
        /// </summary>
        [DataMember(Order = 8)]
        public short? ToothNumber { get; set; }

        /// <summary>
        /// The code (prislista) according to which the price is specified 
        /// </summary>
        [DataMember(Order = 9)]
        public string PriceCode { get; set; }

        /// <summary>
        /// Type of price
        /// </summary>
        [DataMember(Order = 10)]
        public string PriceType { get; set; }

        /// <summary>
        /// Time spent on treatment (in minutes)
        /// </summary>
        [DataMember(Order = 11)]
        public short? Duration { get; set; }

        /// <summary>
        /// FL1 - First findings letter
        /// </summary>
        [DataMember(Order = 12)]
        public bool FL1 { get; set; }

        /// <summary>
        /// FL2 - Second findings letter
        /// </summary>
        [DataMember(Order = 13)]
        public bool FL2 { get; set; }

        /// <summary>
        /// FL3 - Third findings letter
        /// </summary>
        [DataMember(Order = 14)]
        public bool FL3 { get; set; }

        /// <summary>
        /// FL4 - Fourth findings letter
        /// </summary>
        [DataMember(Order = 15)]
        public bool FL4 { get; set; }

        /// <summary>
        /// FL5 - Fifth findings letter
        /// </summary>
        [DataMember(Order = 16)]
        public bool FL5 { get; set; }

        /// <summary>
        /// Surface code (used mostly about Teeth?)
        /// </summary>
        [DataMember(Order = 17)]
        public SurfaceTypes? SurfaceCode { get; set; }

        /// <summary>
        /// Journal row code of the journal item that the invoice row report
        /// </summary>
        [DataMember(Order = 18)]
        public short RecordEntryType { get; set; }

        /// <summary>
        /// When a ivoice text is filled the number of the invoice that is being raised on changes
        /// </summary>
        [DataMember(Order = 24)]
        public int? OriginalInvoiceNumber { get; set; }

        /// <summary>
        /// Customer ID who should pay the invoice
        /// </summary>
        [DataMember(Order = 25)]
        public int PatientId { get; set; }

        /// <summary>
        /// Clinician that has been responsible for the treatment and is owner of the journal that generated the invoice row.
        /// </summary>
        [DataMember(Order = 26)]
        public int ClinicianId { get; set; }

        /// <summary>
        /// Contains the clinician out-of-care-company license id and is filled in if present otherwise the value is zero
        /// </summary>
        [DataMember(Order = 27)]
        public int ClinicianLicenseId { get; set; }
        
        /// <summary>
        /// The subscription package of the invoice row, comes from contracting.
        /// </summary>
        [DataMember(Order = 28)]
        public int? SubscriptionId { get; set; }
        
        /// <summary>
        /// The id of the transfer payment if exists. <see cref="TransferPayment"/>
        /// </summary>
        public int? TransferPaymentId { get; set; }

        #region Calculated entities that aren't within the database

        /// <summary>
        /// Gets a description what surface the invoice concerns
        /// </summary>
        public string Surface
        {
            // Gives null unless both a tooth number and a surface code are present.
            get
            {
                if (!ToothNumber.HasValue || !SurfaceCode.HasValue)
                    return null;

                // The findings letters and the journal code go along with the surface code to
                // build the description.
                return ToothSurfaceAdapter.GetSurfaceDescription(ToothNumber.Value, FL1, FL2, FL3, FL4, FL5, (int)SurfaceCode.Value, RecordEntryType);
            }
        }

        /// <summary>
        /// VAT is 0 for row types whose rate is treated as null, such as write-offs and discounts.
        /// Otherwise Amount times rate over 100, so 200 at 25 gives 50.
        /// </summary>
        public decimal VAT => CalculateVat(Amount, NullableVatRate);

        /// <summary>
        /// Percet of invoice line that should be paid by the insurance
        /// </summary>
        public decimal SocialInsuranceShare => Amount == decimal.Zero ? decimal.Zero : (SocialInsuranceAmount / Amount);

        /// <summary>
        /// Total cost including VAT for the patient to pay, based on Social Insurance
        /// </summary>
        public decimal PatientShare => (Amount - SocialInsuranceAmount) + CalculateVat(Amount, NullableVatRate);

        /// <summary>
        /// The patient's part before VAT. For example 100 with 60 insured gives 40.
        /// </summary>
        public decimal PatientShareExVat => Amount - SocialInsuranceAmount;

        [Obsolete("This property depends on there being two distinct Vat rates. Since that may change, that is not nescessarily true.")]
        public decimal Vat1Amount =>
            VatRate != LowVatRate ? decimal.Zero : CalculateVat(Amount, LowVatRate);

        [Obsolete("This property depends on there being two distinct Vat rates. Since that may change, that is not nescessarily true.")]
        public decimal Vat2Amount =>
            VatRate != HighVatRate ? decimal.Zero : CalculateVat(Amount, HighVatRate);

        /// <summary>
        /// Decimal arithmetic with no rounding, so 33.33 at 12 gives 3.9996.
        /// </summary>
        private decimal CalculateVat(decimal exludingVat, int rate)
        {
            return exludingVat * rate / 100;
        }
        
        /// <summary>
        /// A null rate means no VAT, so the result is 0 whatever the amount.
        /// </summary>
        private decimal CalculateVat(decimal exludingVat, int? rate)
        {
            if (!rate.HasValue) 
                return decimal.Zero;

            return exludingVat * rate.Value / 100;
        }

        [Obsolete("Hard coded Vat rate will cause bugs when the Vat rate change. Use calculation of Vat sums from journal rows instead. Remove this constant once Cytevex have migrated awasy from current API")]
        private const int LowVatRate = 12;
        [Obsolete("Hard coded Vat rate will cause bugs when the Vat rate change. Use calculation of Vat sums from journal rows instead. Remove this constant once Cytevex have migrated awasy from current API")]
        private const int HighVatRate = 25;

        #endregion

        /// <summary>
        /// Flags if this item represents a VAT row
        /// </summary>
        public bool IsVat => RecordEntryType is (short)JournalRowItemCode.Creditcard or (short)JournalRowItemCode.AmountConsumed;
        /// <summary>
        /// Amount plus VAT after the null-rate rule, so a write-off row gives back just its Amount.
        /// </summary>
        public decimal AmountIncVat => Amount + VAT;

        /// <summary>
        /// Row types listed here carry no VAT rate even if VatRate holds a value.
        /// </summary>
        public bool ShouldVatRateBeNull => RecordEntryType is
            (short) JournalRowItemCode.WriteOff or
            (short) JournalRowItemCode.DiscountItem or
            (short) JournalRowItemCode.WriteOffSelfPaid or
            (short) JournalRowItemCode.WriteOffQualityAssurance or
            (short) JournalRowItemCode.WriteOffCourtesy or
            (short) JournalRowItemCode.IIOptout or
            (short) JournalRowItemCode.IAdditionalNotification;

        /// <summary>
        /// The rate that applies for VAT, null for the row types above.
        /// </summary>
        public int? NullableVatRate => ShouldVatRateBeNull ? null : VatRate;
    }
}
