/*
 * Fallback group strategy that yields an empty label whatever status or culture is passed. The
 * factory uses it for entry codes it does not match.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    public class EmptyStrategy : IJournalGroupStrategy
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
            return string.Empty;
        }
    }
}
