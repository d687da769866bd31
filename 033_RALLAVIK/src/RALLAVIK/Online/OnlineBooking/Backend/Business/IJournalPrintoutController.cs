/*
 * Contract that builds a patient's journal printout from a set of search criteria.
 */
using Rallavik.Online.OnlineBooking.Model.Journal;

namespace Rallavik.Online.OnlineBooking.Backend.Business {
    public interface IJournalPrintoutController {
        JournalPrintout GetPatientJournalPrintout(JournalSearchCriteria searchCriteria);
    }
}
