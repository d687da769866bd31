/*
 * Carries one invoice's id, personal number, clinic, type and optional subscription flag.
 */
namespace Rallavik.Online.OnlineBooking.Model.Invoices.DTO;

public class InvoiceBatchItemDto
{
    public int InvoiceID { get; set; }

    public string PersonalNumber { get; set; }

    public string ClinicID { get; set; }

    public int Type { get; set; }

    public bool? HasSubscription { get; set; }
}
