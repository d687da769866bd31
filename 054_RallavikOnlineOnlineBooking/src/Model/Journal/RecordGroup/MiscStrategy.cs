/*
 * Yields "DIV" when the culture is exactly "nb-NO" and "Misc" otherwise, ignoring the status. The
 * factory maps several single codes and three code ranges here.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class MiscStrategy : IJournalGroupStrategy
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
                return "DIV";
            }
            return "Misc";
        }
    }
}
