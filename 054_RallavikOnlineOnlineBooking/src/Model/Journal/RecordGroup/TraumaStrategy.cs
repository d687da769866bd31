/*
 * Yields "TRAUME" when the culture is exactly "nb-NO" and "TRAUMA" for any other culture, ignoring
 * the status. The factory assigns it to codes 12100, 12101, 24400 and 24401.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class TraumaStrategy : IJournalGroupStrategy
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
                return "TRAUME";
            }
            return "TRAUMA";
        }
    }
}
