/*
 * Holds the printout row data plus an entry id, invoice and payment ids, product code, clinician
 * insurance id, type and share-type description, with no logic of its own.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.DTO
{
    public class NTHFJournalEntryDTO : JournalPrintoutRowDTO
    {
        public int Id { get; set; }

        // Extras
        public int? InvoiceId { get; set; }

        public int? PaymentId { get; set; }

        public string ProductCode { get; set; }

        public string ClinicianInsuranceId { get; set; }

        public string Type { get; set; }

        public string ShareTypeDescription { get; set; }
    }
}
