/*
 * Yields "BITTF" when the culture is exactly "nb-NO" and "TMD" for any other value, ignoring the
 * status. The factory assigns it to entry code 12150.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class TemporomandibularPhysiologyStrategy : IJournalGroupStrategy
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
                return "BITTF";
            }
            return "TMD";
        }
    }
}
