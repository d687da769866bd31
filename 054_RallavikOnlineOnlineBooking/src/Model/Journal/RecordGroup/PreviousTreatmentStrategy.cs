/*
 * Yields "TIDL. B" when the culture is exactly "nb-NO" and "Prev treatment" for any other culture,
 * ignoring the status. The factory returns it for entry codes 20000 to 20998.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class PreviousTreatmentStrategy : IJournalGroupStrategy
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
                return "TIDL. B";
            }
            return "Prev treatment";
        }
    }
}
