/*
 * Yields "PROFY" whatever status and culture are passed. The factory assigns it to entry code
 * 25000.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class ProphylaxisStrategy : IJournalGroupStrategy
    {
        public string Execute(string recordStatus, string culture)
        {
            return GetRecordGroup(culture);
        }

        public string Execute(string culture)
        {
            return GetRecordGroup(culture);
        }

        string GetRecordGroup(string culture)
        {
            return "PROFY";
        }
    }
}
