/*
 * Narrows journal search criteria to one clinic, turning the clinic id string into a number
 * through ClinicHelper.
 */
using Rallavik.Online.OnlineBooking.Model.DTO;

namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    public class NTHFJournalSearchCriteria : JournalSearchCriteria
    {
        public NTHFJournalSearchCriteria(int customerId, string clinicId) : base(customerId)
        {
            this.ClinicId = ClinicHelper.GetClinicID(clinicId).Value;
        }

        public int ClinicId { get; set; }
    }
}
