/*
 * Yields "OVERF" when the culture is exactly "nb-NO" and "TRANSFER" otherwise, ignoring the
 * status. The factory uses it for entry codes 32000, 32001, and 32003 to 32005.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class TransferStrategy : IJournalGroupStrategy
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
                return "OVERF";
            }
            return "TRANSFER";
        }
    }
}
