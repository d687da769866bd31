/*
 * Maps an entry status to a group label: "U" or "STU", in any letter case, give "DAGANT" and
 * anything else gives "TP". The overload without a status passes an empty one and so gives "TP".
 * Culture is ignored, and a null status makes ToUpper throw.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    public class DailyNoticeStrategy : IJournalGroupStrategy
    {
        public string Execute(string recordStatus, string culture)
        {
            return GetRecordGroup(culture, recordStatus);
        }

        public string Execute(string culture)
        {
            return GetRecordGroup(culture, recordStatus: "");
        }

        private string GetRecordGroup(string culture, string recordStatus)
        {
            switch (recordStatus.ToUpper())
            {
                case "U":
                case "STU":
                    return "DAGANT";
            }
            return "TP";
        }
    }
}
