/*
 * Flat invoice shape with ids, OCR reference, dates, status and decimal amounts. Patient and
 * social insurance shares are kept apart, and VAT is split into two buckets, each with its own
 * ex-VAT amount.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Model.Invoices.DTO
{
    public class PayExInvoiceDTO
    {
        public int ID { get; set; }
        public int Number { get; set; }
        public string PersonalNumber { get; set; }
        public string OCR { get; set; }
        public DateTime InvoiceDate { get; set; }
        public DateTime DueDate { get; set; }
        public InvoiceStatus Status { get; set; }
        public decimal PatientShare { get; set; }
        public decimal SocialInsuranceShare { get; set; }
        public decimal AmountExVAT1 { get; set; }
        public decimal AmountExVAT2 { get; set; }
        public decimal VAT1 { get; set; }
        public decimal VAT2 { get; set; }
        /// <summary>
        /// FullyPaid and RemainingAmount are independent properties, so whoever fills this DTO must
        /// keep them consistent.
        /// </summary>
        public bool FullyPaid { get; set; }
        public decimal RemainingAmount { get; set; }
    }
}
