using System.Collections.Generic;
using System;

namespace Rallavik.Online.OnlineBooking.Model.Invoices.DTO
{
    /// <summary>
    /// Row of a company invoice, with no VAT or patient split.
    /// </summary>
    public class CompanyInvoicedItemDTO
    {
        public int Id { get; set; }
        public DateTime CreatedDate { get; set; }
        public int ClinicianLicenseId { get; set; }
        public string Text { get; set; }
        public decimal Amount { get; set; }
        public int? OriginalInvoiceNumber { get; set; }

        /// <summary>
        /// A positive original invoice number marks a row that reverses an earlier invoice. Null or
        /// 0 means an ordinary row.
        /// </summary>
        public bool IsReversal => OriginalInvoiceNumber is not null and > 0;
    }

    public class PatientInvoicedItemDTO
    {
        public int Id { get; set; }
        public DateTime CreatedDate { get; set; }
        public int ClinicianLicenseId { get; set; }
        public string Text { get; set; }
        public decimal Amount { get; set; }
        public decimal Vat { get; set; }
        public int? VatRate { get; set; }
        public string ProductNumber { get; set; }
        public int? ToothNumber { get; set; }
        public string Surface { get; set; }
        public string PriceCode { get; set; }
        public int? OriginalInvoiceNumber { get; set; }
        public decimal PatientShare { get; set; }
        public decimal SocialInsuranceAmount { get; set; }

        public bool IsReversal => OriginalInvoiceNumber is not null and > 0;

        /// <summary>
        /// Set by the producer and copied, not derived from the row code here.
        /// </summary>
        public bool IsVat { get; set; }

        public decimal AmountIncVat { get; set; }

    }

    /// <summary>
    /// One entry per VAT rate, as produced by Invoice.VatSums.
    /// </summary>
    public class VatSumDTO
    {
        public int Rate { get; set; }

        /// <summary>
        /// The sum of invoice item amounts associated to the oatienta nd the VAT rate.
        /// </summary>
        public decimal AmountExVat { get; set; }
        /// <summary>
        /// The sum of invoice item amounts associated to the oatienta nd the VAT rate when adding the value of the VAT
        /// </summary>
        public decimal AmountIncVat { get; set; }
        /// <summary>
        /// The VAT amount.
        /// </summary>
        public decimal Vat { get; set; }
    }

    /// <summary>
    /// VAT1 = VAT at 25 percent
    /// VAT2 = VAT at 12 percent
    /// 
    /// VAT1 and VAT2 are constants used in invoice lines from the journal allowing for those invoices to be grouped correctly. The version in the invoicing rows from the SDK are of little use to us.
    /// In the future the amount of VAT between the two should be included in another manner from the midget API and in a way that doesn't assume that the VAT is at 25 percent or 12 percent (VAT1/VAT2).
    /// </summary>
    public sealed class InvoicedItemDTO
    {
        public DateTime CreatedDate { get; set; }
        public string Text { get; set; }
        public decimal Amount { get; set; }
        public decimal VAT { get; set; }
        public int VatRate { get; set; }
        /// <summary>
        /// Copied from the obsolete fixed-rate amounts on InvoicedItem. Only the one matching the
        /// row's rate is non-zero.
        /// </summary>
        public decimal Vat1Amount { get; set; }
        public decimal Vat2Amount { get; set; }
        public string ProductNumber { get; set; }
        public int? ToothNumber { get; set; }
        public string Surface { get; set; }
        public string PriceCode { get; set; }
        public int? OriginalInvoiceNumber { get; set; }
        /// <summary>
        /// Same rule as on the other row DTOs, written without pattern syntax.
        /// </summary>
        public bool IsReversal => OriginalInvoiceNumber != null && OriginalInvoiceNumber > 0;
        public decimal PatientShare { get; set; }
        public decimal SocialInsuranceAmount { get; set; }
    }

    /// <summary>
    /// Invoice DTO, should only be returned from methods that will not be exposed to customers
    /// </summary>
    public class InvoiceDTO
    {
        public int ID { get; set; }
        public int Number { get; set; }
        public string PersonalNumber { get; set; }
        public string ClinicId { get; set; }
        public string OcrNumber { get; set; }
        public DateTime InvoiceDate { get; set; }
        public DateTime DueDate { get; set; }
        public InvoiceStatus Status { get; set; }
        public decimal TotalCost { get; set; }
        public bool IsFullyPaid { get; set; }
        public decimal SocialInsuranceShare { get; set; }
        /// <summary>
        /// Fixed-rate VAT totals, so VAT at any other rate does not appear in either one.
        /// </summary>
        public decimal VAT1 { get; set; }
        public decimal VAT2 { get; set; }
        /// <summary>
        /// Rows are deduplicated by reference, since this class does not override equality.
        /// </summary>
        public HashSet<InvoicedItemDTO> InvoicedItems { get; set; }
    }

    /// <summary>
    /// Based on Invoice DTO and Midget Invoice Dto?
    /// </summary>
    public class UnspecifiedInvoiceDTO
    {
        /// <summary>
        /// Invoice ID
        /// </summary>
        public int ID { get; set; }

        /// <summary>
        /// Invoice number
        /// </summary>
        public int Number { get; set; }

        /// <summary>
        /// Personal number of customer (PIN)
        /// </summary>
        public string PersonalNumber { get; set; }

        /// <summary>
        /// OCR number for invoice
        /// </summary>
        public string OCR { get; set; }

        /// <summary>
        /// Invoice date
        /// </summary>
        public DateTime InvoiceDate { get; set; }

        /// <summary>
        /// Due date for invoice payment
        /// </summary>
        public DateTime DueDate { get; set; }

        /// <summary>
        /// Invoice status
        /// </summary>
        public InvoiceStatus Status { get; set; }

        /// <summary>
        /// The amount the patient pays, based on Social Insurance, including VAT
        /// </summary>
        public decimal PatientShare { get; set; }

        /// <summary>
        /// Percent of invoice line that should be paid by the insurance
        /// </summary>
        public decimal SocialInsuranceShare { get; set; }

        /// <summary>
        /// AmountExclVAT1of invoice line is this rate
        /// 25% VAT
        /// </summary>
        public decimal AmountExVAT1 { get; set; }

        /// <summary>
        /// AmountExclVAT2of invoice line is this rate
        /// 12% VAT
        /// </summary>
        public decimal AmountExVAT2 { get; set; }

        /// <summary>
        /// VAT1 25% - Customer/Patient
        /// </summary>
        public decimal VAT1 { get; set; }

        /// <summary>
        /// VAT2 12% - Customer/Patient
        /// </summary>
        public decimal VAT2 { get; set; }
    }
}
