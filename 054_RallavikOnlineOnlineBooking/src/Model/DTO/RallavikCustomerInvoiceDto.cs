using System;
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.Model.DTO.Optin;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using Rallavik.Online.OnlineBooking.Model.Invoices.DTO;

namespace Rallavik.Online.OnlineBooking.Model.DTO
{
    /// <summary>
    /// This DTO is chunked and doesn't contain all the data needed to generate a production invoice.
    /// </summary>
    public class OrganizationContactDTO
    {
        /// <summary>
        /// Email address
        /// </summary>
        public string Email { get; set; }

        /// <summary>
        /// Street name and number
        /// </summary>
        public string Address1 { get; set; }

        /// <summary>
        /// Second line in address, optional
        /// </summary>
        public string Address2 { get; set; }

        /// <summary>
        /// Zip code
        /// </summary>
        public string Zip { get; set; }

        /// <summary>
        /// City
        /// </summary>
        public string City { get; set; }
    }

    /// <summary>
    /// This DTO is chunked and doesn't contain all the data needed to generate a production invoice.
    /// </summary>
    public class CompanyV3Dto : CompanyV2Dto
    {
        /// <summary>
        /// Email used to contact the receiver of the invoice
        /// </summary>
        public string Email { get; set; }
    }
    
    /// <summary>
    /// Customer address and identity sent to the outside billing service.
    /// </summary>
    public class RallavikCustomerDto
    {
        public string Address1 { get; set; }
        public string Address2 { get; set; }
        public string City { get; set; }
        public string Mobile { get; set; }
        public string Telephone { get; set; }
        public string Zip { get; set; }
        public string Email { get; set; }
        public int CustomerNumber { get; set; }
        public string OrganizationNumber { get; set; }
        public string Name { get; set; }
    }

    /// <summary>
    /// This DTO is chunked and doesn't contain all the data needed to generate a production invoice.
    /// </summary>
    public class RallavikCustomerInvoiceDto
    {
        public string Id { get; set; }

        public string ClinicId { get; set; }

        /// <summary>
        /// An optional other company to address the invoice to, in place of the customer.
        /// </summary>
        public CompanyV3Dto DeviatingRecipient { get; set; }

        public RallavikCustomerDto Customer { get; set; }

        public InvoiceCompanyCustomerDto CustomerActor { get; set; }

        public string OrganizationName { get; set; }

        public string OrganizationNumber { get; set; }

        public string OrganizationPhoneNumber { get; set; }

        public OrganizationContactDTO Organization { get; set; }

        /// <summary>
        /// Invoice Type: Regular = 0, Credit = 1, Repeat = 2, Reminder = 3
        /// </summary>
        public int Type { get; set; }

        /// <summary>
        /// Invoice number
        /// </summary>
        public string Number { get; set; }

        /// <summary>
        /// Starts empty, so a receiver gets an empty list rather than null when no rate applies.
        /// </summary>
        public IEnumerable<VatSumDTO> VatSums { get; set; } = Enumerable.Empty<VatSumDTO>();

        /// <summary>
        /// Net total amount (excl VAT) that the patient should pay as social insurance deductibles, self-paid treatments and direct payments made by the patient at the time of the treatment.
        /// </summary>
        public double OriginalAmount { get; set; }

        /// <summary>
        /// If the invoice has been partially paid. Otherwise should be the OriginalAmount of used directly
        /// </summary>
        public double UnpaidAmount { get; set; }

        /// <summary>
        /// Invoice status
        /// </summary>
        public InvoiceStatus Status { get; set; }

        /// <summary>
        /// Flags whether or not the invoice is fully paid or not
        /// </summary>
        public bool FullyPaid { get; set; }

        /// <summary>
        /// Percent of invoice line that should be paid by the insurance
        /// </summary>
        public double SocialInsuranceShare { get; set; }

        /// <summary>
        /// Starts empty, so serialized output always contains the list.
        /// </summary>
        public IEnumerable<PatientInvoicedItemDTO> Items { get; set; } = Enumerable.Empty<PatientInvoicedItemDTO>();

        /// <summary>
        /// OCR number for invoice
        /// </summary>
        public string OcrNumber { get; set; }

        /// <summary>
        /// Account number that can be used when paying this invoice.
        /// </summary>
        public string AccountNumber { get; set; }

        /// <summary>
        /// Due date for invoice payment
        /// </summary>
        public DateTime DueDate { get; set; }

        /// <summary>
        /// Invoice date
        /// </summary>
        public DateTime InvoiceDate { get; set; }
    }
}
