/*
 * Yields the group label "Karies" when the culture is exactly "nb-NO" and "CARIES" for any other
 * culture, including the empty default. The status is ignored.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class CariesStrategy : IJournalGroupStrategy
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
                return "Karies";
            }
            return "CARIES";
        }
    }
}
