/*
 * A journal entry that also carries the clinician's insurance id used by NTHF printout rows.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    public class NTHFRecordRow : JournalEntry
    {
        public string ClinicianInsuranceId { get; set; }
    }
}
