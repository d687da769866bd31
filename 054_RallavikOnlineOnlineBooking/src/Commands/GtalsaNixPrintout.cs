/*
 * Request carrying journal search criteria, answered by a response that holds a single journal
 * printout.
 */
using Rallavik.Online.OnlineBooking.Model.Journal;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public class GtalsaNixPrintoutRequest : Request
    {
        public JournalSearchCriteria SearchCriteria { get; set; }
    }

    public class GtalsaNixPrintoutResponse : Response
    {
        public JournalPrintout Printout { get; set; }
    }
}
