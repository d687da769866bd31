/*
 * Shapes invoices for V2 output: InvoiceV2Dto holds the header, amounts, customer, patients and
 * line items, and each EvtafenInvoicedItemDTO is one line with its tooth, VAT, patient and
 * clinician data.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model.DTO;

namespace Rallavik.Online.OnlineBooking.Model.Invoices.DTO;

public sealed class EvtafenInvoicedItemDTO
{
    public DateTime CreatedDate { get; set; }
    public string ProductNumber { get; set; }
    public int? ToothNumber { get; set; }
    public string Surface { get; set; }
    public string Text { get; set; }
    public decimal Amount { get; set; }
    public decimal SocialInsuranceAmount { get; set; }
    public int VatRate { get; set; }
    public decimal PatientShare { get; set; }
    public decimal VAT { get; set; }
    public string PriceCode { get; set; }
    public int PatientId { get; set; }
    public int ClinicianId { get; set; }
}

public class InvoiceV2Dto
{
    public string Id { get; set; }
    /// <summary>
    /// StringEnumConverter makes Json.NET write InvoiceType as its member name rather than its
    /// number, and read names back.
    /// </summary>
    [JsonConverter(typeof(StringEnumConverter))]
    public InvoiceType InvoiceType { get; set; }
    public string ReceiverType { get; set; }
    public string ClinicId { get; set; }
    public string OcrNumber { get; set; }
    public DateTime InvoiceDate { get; set; }
    public DateTime DueDate { get; set; }
    public decimal OriginalAmount { get; set; }
    public decimal UnpaidAmount { get; set; }
    public CustomerDto Customer { get; set; }
    /// <summary>
    /// Starts as an empty sequence, so it can be enumerated without a null check unless a caller
    /// sets it to null.
    /// </summary>
    public IEnumerable<PatientV3Dto> Patients { get; set; } = Enumerable.Empty<PatientV3Dto>();
    /// <summary>
    /// Has no initializer, so it stays null until set; the item type overrides no Equals, so
    /// duplicates are removed only by reference.
    /// </summary>
    public HashSet<EvtafenInvoicedItemDTO> InvoicedItems { get; set; }
    public string PaymentPlanId { get; set; }
}
