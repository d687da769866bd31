/*
 * Yields "INNBET" when the culture is exactly "nb-NO" and "Payment" otherwise, ignoring the
 * status. The factory reaches it through the code range 2000 to 2299.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class PaymentStrategy : IJournalGroupStrategy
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
                return "INNBET";
            }
            return "Payment";
        }
    }
}
