/*
 * The factory picks this strategy for entry code 25500 alone. Its label has no culture-specific
 * variant.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    /// <summary>
    /// Always yields "NORRADOR". Status and culture are ignored.
    /// </summary>
    public class XRayStrategy : IJournalGroupStrategy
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
            return "NORRADOR";
        }
    }
}
