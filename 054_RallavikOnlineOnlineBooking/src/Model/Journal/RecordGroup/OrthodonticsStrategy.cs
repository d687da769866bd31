/*
 * Yields "KJ.ORT" when the culture is exactly "nb-NO" and "Orthodontics" otherwise, ignoring the
 * status. The factory uses it for codes 12200, 29200, and 29210 to 29398.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class OrthodonticsStrategy : IJournalGroupStrategy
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
                return "KJ.ORT";
            }
            return "Orthodontics";
        }
    }
}
