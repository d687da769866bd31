/*
 * Holds a business's invoicing settings: organization number, OCR number and cost center, tied to
 * a business license id.
 */
namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public class BusinessInvoiceData : IEntity<int>
    {
        public int Id { get; set; }
        public string OrganizationNumber { get; set; }
        public string OcrNumber { get; set; }
        public string CostCenter { get; set; }
        public int BusinessLicenseId { get; set; }
    }
}
