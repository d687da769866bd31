/*
 * Yields "TEKN" whatever status and culture are passed. The factory assigns it to entry code
 * 27500.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class TechnicalStrategy : IJournalGroupStrategy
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
            return "TEKN";
        }
    }
}
