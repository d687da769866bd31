/*
 * Group strategy that yields "IMPL" for any status and culture, and has no culture-specific
 * variant.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    public class ImplantStrategy : IJournalGroupStrategy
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
            return "IMPL";
        }
    }
}
