/*
 * Group strategy that yields "KONS" whatever status and culture are passed. The factory uses it
 * for code 25100 and for codes 29600 to 29848.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class ConservationStrategy : IJournalGroupStrategy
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
            return "KONS";
        }
    }
}
