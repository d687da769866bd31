/*
 * Yields "SALG" when the culture is exactly "nb-NO" and "SALES" for any other culture, ignoring
 * the status. The factory uses it for entry code 25200.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class SalesStrategy : IJournalGroupStrategy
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
            if (culture == "nb-NO")
            {
                return "SALG";
            }
            return "SALES";
        }
    }
}
