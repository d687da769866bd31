/*
 * Yields "PROT" whatever status and culture are passed. The factory returns it for code 24500 and
 * for codes 26000 to 26998.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class ProstheticsStrategy : IJournalGroupStrategy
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
            return "PROT";
        }
    }
}
