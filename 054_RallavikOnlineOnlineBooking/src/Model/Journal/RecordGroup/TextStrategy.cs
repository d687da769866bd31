/*
 * Yields "TEKST" when the culture is exactly "nb-NO" and "Text" otherwise, ignoring the status.
 * The factory returns it for code 3100 and for codes 21000 to 21998.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class TextStrategy : IJournalGroupStrategy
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
                return "TEKST";
            }
            return "Text";
        }
    }
}
