/*
 * Yields "ORAL M" whatever status and culture are passed. The factory uses it for code 12500 and
 * for codes 29000 to 29198.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class OralMedicineStrategy : IJournalGroupStrategy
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
            return "ORAL M";
        }
    }
}
